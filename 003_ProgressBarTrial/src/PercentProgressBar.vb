Imports System.ComponentModel


'   $Workfile: PercentProgressBar.vb $
'   $Revision: 4 $
'   $Date: 5/15/03 5:01p $
'*********************************************************************** 
'* File:    PercentProgressBar.vb
'*
'*************************************************************************


'************************************************************************* 
'* Form:    PercentProgressBar
'*
'* Parent:  Control
'*
'* Description: This is a brief class to demonstrate how to implement 
'*              a progress bar that displays the percent complete 
'*              rather than the values.
'*************************************************************************

'Many of the coding parts are to incoporate design time attributes.  
'Since this is only a brief demonstration on how to implement a 
'Percent progress bar much of the code does not handle many 
'error conditions that might cause problems.
'With a class the following should be defined 
'  min
'  max
'  present value.
'you can make your own implemtation and do what every you need but 
'I want to demonstrate how to change the way the progress bar
'displays its value.


Public Class PercentProgressBar

    'Define a constructor for the class 
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call

        ' Initialize default values.
        Size = New System.Drawing.Size(256, 32)
        ' Value is set before Maximum and Minimum, so its clamp uses the field defaults of 0
        ' and 100.
        Value = 0
        Maximum = 100
        Minimum = 0
    End Sub

    ' Handle resize event so we can repaint.
    ' since we are owner draw
    Protected Overrides Sub OnResize(ByVal e As EventArgs)
        ' Invalidate the client rectangle so it gets painted.
        Invalidate()
    End Sub 'OnResize

    ' Handle paint event to draw the progress bar and percent complete
    ' text.
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim g As Graphics = e.Graphics

        ' Draw the progress bar.
        Dim barBrush As SolidBrush = New SolidBrush(Me.barColor)
        ' Fraction of the range that is filled. "/" on Integers gives a Double in Visual
        ' Basic, so the fraction is not truncated. With Minimum 0, Maximum 200, Value 50 and
        ' width 256, ratio is 0.25 and the bar is 64 pixels wide. An empty range fills nothing.
        Dim ratio As Decimal = CDec(If(max = min, 0, (val - min) / (max - min)))
        Dim barRect As Rectangle = ClientRectangle
        Dim textBrush As SolidBrush = New SolidBrush(ftcolor)
        barRect.Width = Convert.ToInt32(barRect.Width * ratio)
        g.FillRectangle(barBrush, barRect)

        'Paint the % Progress
        intper = Convert.ToInt32(ratio * 100)
        ' The text's top-left corner sits at the control's centre point, so the text is not
        ' centred. The Value setter repaints a 35 by 12 area at this same point.
        g.DrawString(intper.ToString() + "%", ft, textBrush, _
        Width \ 2, Height \ 2)

        'Paint a 3D Box around the control.
        Draw3DBorder(g)

        barBrush.Dispose()
        'Try and put breakpoints in and see whats going on 
        textBrush.Dispose()
    End Sub 'OnPaint

    Private min As Integer = 0
    Private max As Integer = 100
    Private val As Integer = 0
    Private barColor As Color = System.Drawing.Color.Blue
    Private ftcolor As Color = System.Drawing.Color.Red
    Private ft As Font = New Font("Times New Roman", 8, System.Drawing.FontStyle.Bold)
    Private intper As Integer

    ' Accessors to allow the outside world to get and set minimum and
    ' maximum values.
    Public Property Minimum() As Integer
        Get
            Return min
        End Get
        Set(ByVal Value As Integer)
            ' Called when the control's minimum value is changed.
            If Value < 0 Then
                min = 0
            Else
                min = Value
            End If

            ' Keeps the current value inside the range after the lower bound rises.
            If val < min Then
                val = min
            End If

            Invalidate()
        End Set
    End Property 'Minimum

    Public Property Maximum() As Integer
        Get
            Return max
        End Get

        Set(ByVal Value As Integer)
            ' Called when the control's maximum value is changed.
            If Value < min Then
                min = Value
            End If

            max = Value

            ' Keeps the current value inside the range after the upper bound falls.
            If val > max Then
                val = max
            End If

            Invalidate()
        End Set
    End Property 'Maximum

    'Property PercentFont
    ' Called when the control's percent complete text font is changed.
    'Add Category of the new property and give the property a 
    'default value as well as DesignTime Description.
    'If you are going to have a property in the Properties Window
    ' it is a very good idea to have the Category attribute define it
    'Otherwise the property will show up under the Misc Category
    <System.ComponentModel.Category("Percent"), _
     System.ComponentModel.Description("Percent Text Attributes."), _
     System.ComponentModel.DefaultValue(GetType(Percent), "Percent")> _
    Public Property PercentFontName() As Font
        'Font Property
        'This property can be seen in the Properites window 
        'The Get method must return a valid font object.
        '-----------------------------------------------------------
        Get
            Return ft
        End Get
        Set(ByVal Value As Font)
            ' Called when the control's percent complete text font is changed.
            If Not (Value Is Nothing) Then
                Try
                    ' Set new font and invalidate, forcing a redraw, which will
                    ' take the new font into account.
                    ft = New Font(Value.Name, Value.Size, Value.Style)
                    Invalidate()
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End If
        End Set
    End Property

    'PercentFontColor - Property
    'This property can be seen in the Properites window 
    '-----------------------------------------------------------
    <System.ComponentModel.DefaultValue(GetType(Percent), "Percent"), _
    System.ComponentModel.Description("Percent Text Attributes."), _
     System.ComponentModel.Category("Percent")> _
    Public Property PercentFontColor() As Color
        Get
            Return ftcolor
        End Get
        Set(ByVal Value As Color)
            ' Called when the control's percent complete text color is changed.
            If Not (Value.ToString() Is Nothing) Then
                Try
                    ' Set new font color and invalidate, forcing a redraw, which will
                    ' take the new color into account.
                    ftcolor = Value
                    Invalidate()
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End If
        End Set
    End Property

    ' Called when the control's value is changed.
    Property Value() As Integer
        Get
            Return val
        End Get

        Set(ByVal Value As Integer)

            ' The old value is kept so that only the strip between the old and new fill edges
            ' is repainted, not the whole control.
            Dim oldValue As Integer = val
            Dim ratio As Decimal

            ' Set new value. If it's outside of the minimum/maximum
            ' range, move it to within that range.
            If Value < min Then
                'Handle changes to values less then min 
                val = min
            Else
                If Value > max Then
                    'Handle changes to values greater then max 
                    val = max
                Else

                    val = Value

                End If
            End If
            'Here the logic for drawing the recangle is set up 
            'to check for the further
            'testings for the new values  
            Dim rcNewFill As Rectangle = ClientRectangle
            Dim rcOldFill As Rectangle = ClientRectangle

            ' rcNewFill takes the width for the new value and rcOldFill takes
            ' the width for the old value.
            ratio = CDec(If(max = min, 0, (val - min) / (max - min)))
            rcNewFill.Width = _
            Convert.ToInt32(rcNewFill.Width * ratio)
            ratio = CDec(If(max = min, 0, (oldValue - min) / (max - min)))
            rcOldFill.Width = _
            Convert.ToInt32(rcOldFill.Width * ratio)

            Dim rc As Rectangle = New Rectangle
            ' The strip runs from the narrower fill edge to the wider one. With width 256 and
            ' range 0 to 100, going from 25 to 50 gives old 64 and new 128, so rc.X is 64 and
            ' rc.Width is 64.
            If rcNewFill.Width > rcOldFill.Width Then
                ' The percent text area is repainted in both branches, because the text
                ' changes whenever the value does.
                Dim rcPercent As Rectangle = New Rectangle(Width \ 2, _
                Height \ 2, 35, 12)
                rc.X = rcOldFill.Size.Width
                rc.Width = rcNewFill.Width - rcOldFill.Width
                Invalidate(rcPercent)
            Else
                Dim rcPercent As Rectangle = New Rectangle(Width \ 2, _
                Height \ 2, 35, 12)
                rc.X = rcNewFill.Size.Width
                rc.Width = rcOldFill.Width - rcNewFill.Width
                Invalidate(rcPercent)
            End If

            ' rc.Y stays 0, so the strip covers the full control height.
            rc.Height = Height
            Invalidate(rc)
        End Set
    End Property 'Value


    ' 
    ' Simple property (of type System.Drawing.Color) that is exposed to the
    ' outside world but shows up in the PropertyGrid under "Misc". 
    ' 
    Property ProgressBarColor() As Color
        Get
            Return barColor
        End Get

        Set(ByVal Value As Color)
            ' Set new background color and repaint.
            barColor = Value
            Invalidate()
        End Set
    End Property


    ' 
    ' Helper method. Draw a 3D border. Don't use any Windows functions here 
    ' to test that the control really is standalone. 
    ' 
    Private Sub Draw3DBorder(ByVal g As Graphics)
        ' The offset of one pen width keeps the right and bottom lines inside the client area,
        ' whose last pixel is at Width - 1. A 256 pixel wide control gets its right line at x
        ' 255.
        Dim PenWidth As Integer = CInt(System.Drawing.Pens.White.Width)

        ' Dark top and left lines with white bottom and right lines give a sunken look.
        g.DrawLine(System.Drawing.Pens.DarkGray, _
        New Point(ClientRectangle.Left, ClientRectangle.Top), _
        New Point(ClientRectangle.Width - PenWidth, ClientRectangle.Top))
        g.DrawLine(System.Drawing.Pens.DarkGray, _
        New Point(ClientRectangle.Left, ClientRectangle.Top), _
        New Point(ClientRectangle.Left, ClientRectangle.Height - PenWidth))
        g.DrawLine(System.Drawing.Pens.White, _
        New Point(ClientRectangle.Left, ClientRectangle.Height - PenWidth), _
        New Point(ClientRectangle.Width - PenWidth, ClientRectangle.Height - PenWidth))
        g.DrawLine(System.Drawing.Pens.White, _
        New Point(ClientRectangle.Width - PenWidth, ClientRectangle.Top), _
        New Point(ClientRectangle.Width - PenWidth, ClientRectangle.Height - PenWidth))

    End Sub
    ''' <summary>
    ''' This type is referenced by the DefaultValue attributes on the percent font and colour
    ''' properties.
    ''' </summary>
    Public Enum Percent
        Font
        Color
    End Enum
End Class 'PercentProgressBar 
