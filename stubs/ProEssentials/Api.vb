' Stand-in for the ProEssentials flat API: PEvsetW with the two properties that append to a strip chart.
Public NotInheritable Class Api
    Public Const AppendYData As Integer = 3276
    Public Const AppendXData As Integer = 3658

    ''' <summary>Appends count samples of each subset (data holds subset 0's, then subset 1's, ...) to the
    ''' end of the chart whose HObject is given, moving the older samples one place to the left.</summary>
    Public Shared Function PEvsetW(hObject As IntPtr, nProperty As Integer, data As Single(), count As Integer) As Integer
        Dim chart = Pesgo.FromHandle(hObject)
        If chart Is Nothing OrElse (nProperty <> AppendYData AndAlso nProperty <> AppendXData) Then Return 0
        chart.PeData.Append(nProperty = AppendXData, data, count)
        Return 1
    End Function
End Class
