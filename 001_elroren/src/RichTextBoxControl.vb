''' <summary>
''' The codes that frmDesigner.Manipulation takes, one for each formatting action on the selected
''' text of a text element.
''' </summary>
Public Enum RichTextBoxControl
    Font = 1
    Left = 2
    Center = 3
    Right = 4
    Bold = 5
    Italic = 6
    Underline = 7
    Search = 8
    Image = 9
    Bullet = 10
    FontColor = 11
    BackColor = 12
    StrikeOut = 13
    Size = 14
    style = 15
End Enum
