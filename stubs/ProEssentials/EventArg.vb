' Stand-in for the ProEssentials hot-spot event argument.
Namespace EventArg
    Public Class DataHotSpotEventArgs
        Inherits System.EventArgs
        Public ReadOnly SubsetIndex As Integer
        Public ReadOnly PointIndex As Integer

        Public Sub New(subsetIndex As Integer, pointIndex As Integer)
            Me.SubsetIndex = subsetIndex
            Me.PointIndex = pointIndex
        End Sub
    End Class
End Namespace
