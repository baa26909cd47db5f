Partial Public Class frmDesigner
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets the designer up as the rest of its code expects: the properties of Current.xml, the
    ''' option panels that PanelVisibility switches, the context menus, the lists of the combo
    ''' boxes, and the Shared page state, which would otherwise outlive a closed designer.
    ''' </summary>
    Private Sub frmDesigner_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        LoadControlProperties()
        FormatDate = dateTimeFormat
        lstPanel.AddRange(New Panel() {pnlText, pnlImage, pnlTable, pnlLine, pnlDate, pnlHeadFoot, pnlFooter1})
        initContextMenuTxt()
        initContextMenuImg()
        cmbDateFormat.Items.AddRange(dateFormat)
        cmbsize.Items.AddRange(fontsize)
        cmbstyle.Items.AddRange(fontstyl)
        ' The strings the SelectedIndexChanged handlers of the table combo boxes test.
        cmbTablecolumn.Items.AddRange(New String() {"Left", "Right"})
        cmbTableRow.Items.AddRange(New String() {"Above", "Below"})

        ' One page, with slot 0 empty until a cover page is added.
        pagePanels.Clear()
        pagePanels.Add(Nothing)
        pagePanels.Add(pnlPageDes)
        currentPanel = pnlPageDes
        pageCount = 1
        lblPageNo.Text = "Page   " & pagePanels.IndexOf(currentPanel) & "     Of " & (pagePanels.Count - 1)
        txtPageNo.Text = pagePanels.IndexOf(currentPanel)
        HeaderHgt.Text = headerHt
        FooterHgt.Text = footerHt
    End Sub

    ''' <summary>
    ''' A right click on the first page shows its menu, as dlgNewPage.PageMouseUp does for added
    ''' pages. Its Delete goes to DeletePage, which never removes pnlPageDes itself.
    ''' </summary>
    Private Sub pnlPageDes_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlPageDes.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then
            currentPanel = sender
            ' The menu is built only once, so repeated right-clicks add no second Delete item.
            If (conMenu.Items.Count <= 0) Then
                Dim delCMitem As New ToolStripMenuItem
                conMenu.BackColor = Color.LemonChiffon
                delCMitem.Text = "Delete"
                conMenu.Items.Add(delCMitem)

                AddHandler delCMitem.Click, AddressOf DeletePage
            End If
            conMenu.Show(sender, New Point(e.X, e.Y))
        End If
    End Sub
End Class
