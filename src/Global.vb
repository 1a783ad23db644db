''' <summary>
''' Shared data shapes and helpers for the program. Rank letters and clear marks are turned into
''' integer codes. The ranking, BmsScore and BmsStatus structures pair per-player score rows with a
''' summary record. FilterItem holds a value and an operator code and turns them into a condition
''' string, and FilterInfo keeps one such item each for rank, EX score, rate and clear.
''' </summary>
Public Structure ListData
    Dim Level As Integer
    Dim No As String
    Dim Name As String

End Structure

Module [Global]
    Public Const RivalXml = "Rival.xml"

    ''' <summary>
    ''' Maps the rank letters E through SS to 0–6 in ascending order. Any other text also yields 0,
    ''' so an unknown rank cannot be told apart from E.
    ''' </summary>
    Function RankToNumber(ByVal rank As String) As Integer
        Dim ret As Integer
        Select Case rank
            Case "E" : ret = 0
            Case "D" : ret = 1
            Case "C" : ret = 2
            Case "B" : ret = 3
            Case "A" : ret = 4
            Case "S" : ret = 5
            Case "SS" : ret = 6
            Case Else : ret = 0
        End Select
        Return ret
    End Function

    ''' <summary>
    ''' Maps NoPlay, ×, ○ and one to three stars to 0–5 in the order listed. Unrecognised text falls
    ''' to 0, the same code as NoPlay.
    ''' </summary>
    Function ClearToNumber(ByVal clear As String) As Integer
        Dim ret As Integer
        Select Case clear
            Case "NoPlay" : ret = 0
            Case "×" : ret = 1
            Case "○" : ret = 2
            Case "★" : ret = 3
            Case "★★" : ret = 4
            Case "★★★" : ret = 5
            Case Else : ret = 0
        End Select
        Return ret
    End Function

End Module

<Serializable()> _
Public Structure ranking
    Dim scores As BmsScore()
    Dim statistics As BmsStatus
End Structure
<Serializable()> _
Public Structure BmsScore
    Dim rank As Integer
    Dim player As String
    Dim exscore As Integer
    Dim rate As Integer
    Dim clear As Integer
    Dim combo As Integer
    Dim pgreat As Integer
    Dim great As Integer
    Dim good As Integer
    Dim bad As Integer
    Dim poor As Integer
    Dim random As Byte
    Dim comment As String
End Structure

<Serializable()> _
Public Structure BmsStatus
    Dim totalplayer As Integer
    Dim average As Integer
    Dim fullcombo As Integer
    Dim hard As Integer
    Dim normal As Integer
    Dim easy As Integer
    Dim failed As Integer
End Structure

'フィルター用
Public Class FilterItem
    Public val As Integer
    ''' <summary>
    ''' Operator code read by GetFilterString: 1 is =, 2 is &lt;&gt;, 3 is &gt;= and 4 is &lt;=. The
    ''' constructor sets it to 0, which produces no condition.
    ''' </summary>
    Public comp As Integer

    Public Sub New()
        val = 0
        comp = 0
    End Sub
    Public Sub SetItem(ByVal v As Integer, ByVal c As Integer)
        val = v
        comp = c
    End Sub
    ''' <summary>
    ''' Builds "Name op val". For example, comp 3, val 80 and Name "RATE" give "RATE &gt;= 80". A
    ''' comp of 0 or any value outside 1–4 returns an empty string.
    ''' </summary>
    Public Function GetFilterString(ByVal Name As String) As String
        Dim ret As String = ""
        Select Case comp
            Case 1  '=
                ret = Name + " = " + val.ToString
            Case 2  '!=
                ret = Name + " <> " + val.ToString
            Case 3  '>=
                ret = Name + " >= " + val.ToString
            Case 4  '<=
                ret = Name + " <= " + val.ToString
        End Select
        Return ret
    End Function

End Class
Public Class FilterItemDate
    Public val As Date
    Public comp As Integer

    ''' <summary>
    ''' Only comp is set here, so val keeps the Date default until SetItem is called.
    ''' </summary>
    Public Sub New()
        comp = 0
    End Sub
    Public Sub SetItem(ByVal v As Date, ByVal c As Integer)
        val = v
        comp = c
    End Sub
End Class
Public Class FilterInfo
    Public RANK As New FilterItem
    Public EXSCORE As New FilterItem
    Public RATE As New FilterItem
    Public Clear As New FilterItem

End Class
