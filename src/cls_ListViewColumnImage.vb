''' <summary>
''' Setzt den Sortierpfeil in einen Spaltenkopf einer ListView. Ohne Windows-DLL steht der Pfeil als
''' Zeichen im Text des Spaltenkopfs, links oder rechts davon.
''' </summary>
Public Class cls_ListViewColumnImage

    Public Enum HorizontalImageAlignment
        Left
        Right
    End Enum

    Public Enum WindowsArrow
        WIN_ARROW_UP = 1
        WIN_ARROW_DOWN = 2
    End Enum

    Private Const cArrowUp As Char = "▲"c
    Private Const cArrowDown As Char = "▼"c

    ''' <param name="SortFlag">1024 aufsteigend, 512 absteigend, -1 entfernt den Pfeil.</param>
    ''' <param name="ShowArrow">Nur bei True wird ein Pfeil gesetzt.</param>
    ''' <param name="HeaderImages">Bilder für den Spaltenkopf; gezeichnet wird hier nur der Pfeil.</param>
    Public Sub SetColumnHeaderImage(ByVal theListView As ListView, ByVal ColumnIndex As Integer, ByVal Alignment As HorizontalImageAlignment,
                                    ByVal SortFlag As Integer, ByVal ShowArrow As Boolean, ByVal HeaderImages As ImageList, ByVal Arrow As WindowsArrow)

        Dim header As ColumnHeader = theListView.Columns(ColumnIndex)
        Dim headerText As String = header.Text.Trim(cArrowUp, cArrowDown, " "c)

        If SortFlag >= 0 And ShowArrow And Arrow <> 0 Then
            Dim sArrow As String = If(Arrow = WindowsArrow.WIN_ARROW_UP, cArrowUp, cArrowDown)
            If Alignment = HorizontalImageAlignment.Right Then
                headerText = headerText & " " & sArrow
            Else
                headerText = sArrow & " " & headerText
            End If
        End If

        header.Text = headerText

    End Sub

End Class
