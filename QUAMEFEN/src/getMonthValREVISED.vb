' Maps upper-case month names to their position in a year that starts in April, from APRIL as 1 to
' MARCH as 12.
Imports Microsoft.VisualBasic
Imports System.Collections.Specialized
Imports System.Windows.Forms
Class getMonthValREVISED
    Shared Sub New()
        monthColl.Add("APRIL", "1")
        monthColl.Add("MAY", "2")
        monthColl.Add("JUNE", "3")
        monthColl.Add("JULY", "4")
        monthColl.Add("AUGUST", "5")
        monthColl.Add("SEPTEMBER", "6")
        monthColl.Add("OCTOBER", "7")
        monthColl.Add("NOVEMBER", "8")
        monthColl.Add("DECEMBER", "9")
        monthColl.Add("JANUARY", "10")
        monthColl.Add("FEBRUARY", "11")
        monthColl.Add("MARCH", "12")
    End Sub

    ''' <summary>
    ''' StringDictionary keys ignore case, so "April" also finds "1". The values are strings, not
    ''' numbers.
    ''' </summary>
    Friend Shared monthColl As System.Collections.Specialized.StringDictionary = New StringDictionary
End Class
