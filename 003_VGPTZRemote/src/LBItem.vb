' Holds a list entry's display text, key and optional sort string; ToString supplies the shown
' text, and CompareTo orders entries by sort string, numerically when both sides are numeric.
Option Strict On
Option Explicit On 

Public Class LBItem
    Implements IComparable
    Public strText, strKey, strSort As String
    Public bSelected As Boolean = False
    ''' <summary>
    ''' This constructor leaves strSort Nothing, which IsNumeric rejects and StrComp treats as an
    ''' empty string.
    ''' </summary>
    Public Sub New(ByVal strParmText As String, ByVal strParmKey As String)
        strText = strParmText
        strKey = strParmKey
    End Sub
    Public Sub New(ByVal strParmText As String, ByVal strParmKey As String, ByVal strParmSort As String)
        strText = strParmText
        strKey = strParmKey
        strSort = strParmSort
    End Sub


    Public Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
        Dim lbi As LBItem
        If TypeOf obj Is LBItem Then
            lbi = CType(obj, LBItem)
            ' Numeric comparison puts "9" before "10" (10 > 9 returns 1), where StrComp would not;
            ' one non-numeric side makes both compare as text.
            If IsNumeric(strSort) And IsNumeric(lbi.strSort) Then
                If CDbl(strSort) > CDbl(lbi.strSort) Then
                    Return 1
                ElseIf CDbl(strSort) < CDbl(lbi.strSort) Then
                    Return -1
                ElseIf CDbl(strSort) = CDbl(lbi.strSort) Then
                    Return 0
                End If
            Else
                Return StrComp(strSort, lbi.strSort)
            End If
        End If
        Throw New ArgumentException("object is not an LBItem")
    End Function

    Public Overrides Function ToString() As String
        Return strText
    End Function
End Class
