''' <summary>
''' Statistics over the first count items of a pixel array, for the Integer and Single arrays the forms pass.
''' </summary>
Module ArrayStatistics

    ''' <summary>
    ''' Take caps count at the sequence length, so a count larger than the array averages only the
    ''' items that exist; a count below 1 returns 0, because Average would throw on an empty
    ''' sequence.
    ''' </summary>
    Public Function array_mean_1D(values As IEnumerable(Of Single), count As Integer) As Double
        If count < 1 Then Return 0
        Return values.Take(count).Average(Function(v) CDbl(v))
    End Function

    ''' <summary>The sample standard deviation (n - 1); 0 for fewer than two items.</summary>
    Public Function array_stdev_1D(values As IEnumerable(Of Single), count As Integer) As Double
        If count < 2 Then Return 0
        ' The mean covers the same first count items; e.g. 1, 2, 3 gives mean 2, squared
        ' deviations 1 + 0 + 1 = 2, divided by 2, so the deviation is 1.
        Dim mean = array_mean_1D(values, count)
        Return Math.Sqrt(values.Take(count).Sum(Function(v) (v - mean) ^ 2) / (count - 1))
    End Function

    ''' <summary>
    ''' Min and Max have no count guard: a count of 0 or less leaves Take empty, and Min throws
    ''' InvalidOperationException.
    ''' </summary>
    Public Function array_min_1D(values As IEnumerable(Of Single), count As Integer) As Double
        Return values.Take(count).Min()
    End Function

    Public Function array_max_1D(values As IEnumerable(Of Single), count As Integer) As Double
        Return values.Take(count).Max()
    End Function

    ''' <summary>
    ''' The Integer overloads widen each value to Single and reuse the Single versions; Single holds
    ''' integers exactly only up to 16777216, so larger values can round.
    ''' </summary>
    Public Function array_mean_1D(values As Integer(), count As Integer) As Double
        Return array_mean_1D(values.Select(Function(v) CSng(v)), count)
    End Function

    Public Function array_stdev_1D(values As Integer(), count As Integer) As Double
        Return array_stdev_1D(values.Select(Function(v) CSng(v)), count)
    End Function

    Public Function array_min_1D(values As Integer(), count As Integer) As Double
        Return array_min_1D(values.Select(Function(v) CSng(v)), count)
    End Function

    Public Function array_max_1D(values As Integer(), count As Integer) As Double
        Return array_max_1D(values.Select(Function(v) CSng(v)), count)
    End Function

End Module
