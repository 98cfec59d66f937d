' Adds a custom page to an Outlook inspector, holding an MS Forms text box that shows a mail
' item's HTML body as source text and writes each edit back to HTMLBody. AddSourceEditPage creates
' the page and either reuses its first control or adds a text box. It keeps the mail and the
' editor in fields so the Change handler can update the mail. HideSourceEditPage hides the page
' again, and Cleanup drops both references.
Imports System

Imports Microsoft.Vbe.Interop.Forms
Imports System.Windows.Forms
Imports System.Drawing

Friend Class WELLANO_HtmlSourceEdit
  Friend m_oMail As Outlook.MailItem
  Private WithEvents m_oTextEditor As Microsoft.Vbe.Interop.Forms.TextBox
  Friend Enum MSFormsLayOut
    ''' <summary>
    ''' Only the second value is used, by AddSourceEditPage through LayoutFlags.
    ''' </summary>
    AutoResizeVertically = 65
    AutoResizeBothHorizontalAndVertical = &H44
  End Enum

  Friend Enum WndState
    Show
    Hide
  End Enum

  Friend Function PageExists(ByVal inspector As Outlook.Inspector)
    On Error Resume Next

    Dim pgIn As Outlook.Pages = CType(inspector.ModifiedFormPages, Outlook.Pages)
    ' On any error, such as a missing page, the function returns Nothing rather than False,
    ' because the result is untyped.
    PageExists = (Not IsNothing(pgIn.Item(My.Settings.HTMLEditPage)))
    pgIn = Nothing
  End Function
  Friend Sub AddSourceEditPage(ByVal inspector As Outlook.Inspector)
    Dim NewFnt As NewFont
    NewFnt = New NewFont
    NewFnt.Size = 10
    NewFnt.Name = "Tahoma"
    m_oMail = inspector.CurrentItem
    Dim pg As Object
    Dim pgIn As Outlook.Pages
    ' Used only as the name of a newly added text box.
    Dim sPageName As String = My.Settings.HTMLEditPage & "_" & My.Application.Info.ProductName
    pgIn = inspector.ModifiedFormPages

    pg = pgIn.Add(My.Settings.HTMLEditPage)

    pg.ScrollBars = fmScrollBars.fmScrollBarsNone
    ' Both pages are shown before the source page is made current, so the message page remains
    ' reachable.
    inspector.ShowFormPage(My.Settings.HTMLEditPage)
    inspector.ShowFormPage(My.Settings.MessagePage)
    inspector.SetCurrentFormPage(My.Settings.HTMLEditPage)

    ' If the page already holds controls, its first control is reused instead of adding a second
    ' text box.
    If pg.Controls.count = 0 Then
      m_oTextEditor = CType(pg.Controls.Add("Forms.TextBox.1", sPageName, True), Microsoft.Vbe.Interop.Forms.TextBox)
    Else
      m_oTextEditor = CType(pg.Controls._GetItemByIndex(0), Microsoft.Vbe.Interop.Forms.TextBox)
    End If
    With m_oTextEditor
      .EnterKeyBehavior = True
      ' The body is copied into the box only here; from then on, text flows one way, from the box
      ' to the mail.
      .Text = m_oMail.HTMLBody
      .MultiLine = True
      .Left = 0
      .Top = 2
      .Height = pg.InsideHeight()
      .Width = pg.InsideWidth
      .WordWrap = True
      .TabKeyBehavior = False
      .Visible = True
      .Font = NewFnt
      .ScrollBars = fmScrollBars.fmScrollBarsBoth

      .LayoutFlags = WELLANO_HtmlSourceEdit.MSFormsLayOut.AutoResizeBothHorizontalAndVertical
    End With

    pgIn = Nothing
    pg = Nothing
  End Sub
  Friend Sub HideSourceEditPage(ByVal inspector As Outlook.Inspector)
    inspector.HideFormPage(My.Settings.HTMLEditPage)
    inspector.ShowFormPage(My.Settings.MessagePage)
  End Sub


  Private Sub m_oTextEditor_Change() Handles m_oTextEditor.Change
    ' Every Change event rewrites the whole HTMLBody with the box's current text.
    m_oMail.HTMLBody = m_oTextEditor.Text
  End Sub


  Public Sub Cleanup()
    On Error Resume Next
    m_oMail = Nothing
    m_oTextEditor = Nothing
  End Sub
End Class
