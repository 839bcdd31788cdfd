''' <summary>
''' Holds named visual presets for Web GUI labels. Each preset is a private method that sets some
''' mix of font, colours, border, alignment, padding or cursor on the label it receives. Apply and
''' ForceApply satisfy IStyle by passing the control straight to the BaseStyle implementations, and
''' the default-style hook leaves the label untouched. The presets share no state and each writes
''' only the properties it names. If two run in sequence, the later one wins for any property both
''' set, and the earlier one's values stay for the rest.
''' </summary>
Public Class LabelStyler
    Inherits InovarMais.Core.Web.Style.BaseStyle(Of Gizmox.WebGUI.Forms.Label)
    Implements InovarMais.Core.Web.Style.IStyle

    ''' <summary>
    ''' Overrides the base hook for the Label type with an empty body, so the label's current
    ''' properties are left exactly as they are.
    ''' </summary>
    Protected Overrides Sub ApplyDefaultStyles(ByVal c As Gizmox.WebGUI.Forms.Label)
        ' não existem default styles
    End Sub

#Region "IStyle implementation"
    ''' <summary>
    ''' Implements IStyle.Apply on the general Control type. No cast to Label is done here, and the
    ''' control goes to the base implementation unchanged.
    ''' </summary>
    Public Overloads Sub Apply(ByVal c As Gizmox.WebGUI.Forms.Control) Implements InovarMais.Core.Web.Style.IStyle.Apply
        MyBase.Apply(c)
    End Sub

    ''' <summary>
    ''' Forwards to the base ForceApply the same way Apply forwards to the base Apply; neither path
    ''' adds logic in this class.
    ''' </summary>
    Public Overloads Sub ForceApply(ByVal c As Gizmox.WebGUI.Forms.Control) Implements InovarMais.Core.Web.Style.IStyle.ForceApply
        MyBase.ForceApply(c)
    End Sub
#End Region

#Region "Custom styles (still IStyle)"

    ''' <summary>
    ''' Only the text colour changes, so font, alignment, background and border keep whatever values
    ''' they had before.
    ''' </summary>
    Private Sub Normal(ByVal c As Gizmox.WebGUI.Forms.Label)
        c.ForeColor = System.Drawing.Color.Blue
    End Sub

    Private Sub DataGridViewHeader(ByVal c As Gizmox.WebGUI.Forms.Label)
        c.TextAlign = Drawing.ContentAlignment.MiddleCenter
        c.ForeColor = System.Drawing.Color.Blue
        ' 8.25! is a Single literal in points, and the last argument is GDI character set 0. This
        ' Trebuchet MS 8.25 font recurs in many presets below, and each call builds its own Font
        ' instance.
        c.Font = New Drawing.Font("Trebuchet MS", 8.25!, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CType(0, Byte))
        ' RGB 240,240,240 is one step darker than the #F1F1F1 (241,241,241) used by
        ' TemporarioDGHeader, so the two header looks are not identical.
        c.BackColor = System.Drawing.Color.FromArgb(240, 240, 240)
        c.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
    End Sub

    ''' <summary>
    ''' Identical to DataGridViewHeader except for MiddleLeft alignment; a change to one header look
    ''' must be copied to the other to keep them in step.
    ''' </summary>
    Private Sub DataGridViewHeaderLeft(ByVal c As Gizmox.WebGUI.Forms.Label)
        c.TextAlign = Drawing.ContentAlignment.MiddleLeft
        c.ForeColor = System.Drawing.Color.Blue
        c.Font = New Drawing.Font("Trebuchet MS", 8.25!, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CType(0, Byte))
        c.BackColor = System.Drawing.Color.FromArgb(240, 240, 240)
        c.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
    End Sub

    ''' <summary>
    ''' Grey, regular-weight caption text, right-aligned, with the border removed; the Left and
    ''' Header variants below differ only in TextAlign.
    ''' </summary>
    Private Sub TemporarioLegendas(ByVal c As Gizmox.WebGUI.Forms.Label)
        c.TextAlign = Drawing.ContentAlignment.MiddleRight
        c.Font = New Drawing.Font("Trebuchet MS", 8.25!, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CType(0, Byte))
        ' FromHtml parses the hex triplet, so #878787 gives R=G=B=135, the medium grey shared by
        ' the legend presets.
        c.ForeColor = System.Drawing.ColorTranslator.FromHtml("#878787")
        c.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.None

    End Sub

    Private Sub TemporarioLegendasLeft(ByVal c As Gizmox.WebGUI.Forms.Label)
        c.TextAlign = Drawing.ContentAlignment.MiddleLeft
        c.Font = New Drawing.Font("Trebuchet MS", 8.25!, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CType(0, Byte))
        c.ForeColor = System.Drawing.ColorTranslator.FromHtml("#878787")
        c.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.None
    End Sub

    Private Sub TemporarioLegendasHeader(ByVal c As Gizmox.WebGUI.Forms.Label)
        c.TextAlign = Drawing.ContentAlignment.MiddleCenter
        c.Font = New Drawing.Font("Trebuchet MS", 8.25!, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CType(0, Byte))
        c.ForeColor = System.Drawing.ColorTranslator.FromHtml("#878787")
        c.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.None
    End Sub

    ''' <summary>
    ''' Same font, colour and border as the TemporarioLegendas family, but TextAlign is not written,
    ''' so the label keeps its existing alignment.
    ''' </summary>
    Private Sub LegendasFonteECor(ByVal c As Gizmox.WebGUI.Forms.Label)
        c.Font = New Drawing.Font("Trebuchet MS", 8.25!, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CType(0, Byte))
        c.ForeColor = System.Drawing.ColorTranslator.FromHtml("#878787")
        c.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.None
    End Sub

    ''' <summary>
    ''' #595959 is R=G=B=89, darker than the 135 grey of the other legend presets; nothing else on
    ''' the label is touched.
    ''' </summary>
    Private Sub LegendaCinzentoEscuro(ByVal c As Gizmox.WebGUI.Forms.Label)
        c.ForeColor = System.Drawing.ColorTranslator.FromHtml("#595959")
    End Sub

    ''' <summary>
    ''' This and the next three presets set only the font, leaving colour, border and alignment as
    ''' they were, so they can be layered over a colour preset.
    ''' </summary>
    Private Sub LegendasBold8(ByVal c As Gizmox.WebGUI.Forms.Label)
        c.Font = New Drawing.Font("Trebuchet MS", 8.25!, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CType(0, Byte))
    End Sub

    ''' <summary>
    ''' 8.0 points is slightly smaller than the 8.25 used everywhere else, and in regular weight.
    ''' </summary>
    Private Sub Legendas8(ByVal c As Gizmox.WebGUI.Forms.Label)
        c.Font = New Drawing.Font("Trebuchet MS", 8.0!, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CType(0, Byte))
    End Sub

    Private Sub LegendasBold9(ByVal c As Gizmox.WebGUI.Forms.Label)
        c.Font = New Drawing.Font("Trebuchet MS", 9!, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CType(0, Byte))
    End Sub

    Private Sub LegendasBold10(ByVal c As Gizmox.WebGUI.Forms.Label)
        c.Font = New Drawing.Font("Trebuchet MS", 10!, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CType(0, Byte))
    End Sub


    Private Sub LegendasCorPreto(ByVal c As Gizmox.WebGUI.Forms.Label)
        c.Font = New Drawing.Font("Trebuchet MS", 8.25!, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CType(0, Byte))
        c.ForeColor = System.Drawing.Color.Black
        c.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.None
    End Sub

    ''' <summary>
    ''' Tahoma here, unlike the other legend presets, matches the TextBox and MaskedTextBox presets;
    ''' the border is dark grey single.
    ''' </summary>
    Private Sub LegendasCorPretoComBorder(ByVal c As Gizmox.WebGUI.Forms.Label)
        c.Font = New Drawing.Font("Tahoma", 8.25!, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CType(0, Byte))
        c.ForeColor = System.Drawing.Color.Black
        c.BorderColor = Drawing.Color.DarkGray
        c.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        ' Padding(4, 0, 0, 0) means left 4, top 0, right 0, bottom 0, keeping the text four units
        ' clear of the left border.
        c.Padding = New Gizmox.WebGUI.Forms.Padding(4, 0, 0, 0)
    End Sub

    Private Sub LegendasLetrasMaiores(ByVal c As Gizmox.WebGUI.Forms.Label)
        c.Font = New Drawing.Font("Trebuchet MS", 9.25!, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CType(0, Byte))
        c.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.None
    End Sub

    ''' <summary>
    ''' Same font and border as LegendasLetrasMaiores plus the #878787 foreground, which is
    ''' R=G=B=135, a grey.
    ''' </summary>
    Private Sub LegendasLetrasMaioresCorCastanhoEscuro(ByVal c As Gizmox.WebGUI.Forms.Label)
        c.Font = New Drawing.Font("Trebuchet MS", 9.25!, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CType(0, Byte))
        c.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.None
        c.ForeColor = System.Drawing.ColorTranslator.FromHtml("#878787")
    End Sub

    Private Sub LegendasTamanhoLetra10(ByVal c As Gizmox.WebGUI.Forms.Label)
        c.Font = New Drawing.Font("Trebuchet MS", 10!, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CType(0, Byte))
        c.ForeColor = System.Drawing.Color.Black
        c.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.None
    End Sub

    ''' <summary>
    ''' Changes only alignment, to vertical middle and horizontal left.
    ''' </summary>
    Private Sub AlinhaTextoEsquerda(ByVal c As Gizmox.WebGUI.Forms.Label)
        c.TextAlign = Drawing.ContentAlignment.MiddleLeft
    End Sub

    ''' <summary>
    ''' #F1F1F1 gives a light grey background (241,241,241) with the border removed; font and text
    ''' colour are untouched.
    ''' </summary>
    Private Sub LabelComFundo(ByVal c As Gizmox.WebGUI.Forms.Label)
        c.BackColor = System.Drawing.ColorTranslator.FromHtml("#F1F1F1")
        c.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.None
    End Sub

    ''' <summary>
    ''' #d5d5d5 is 213,213,213, a darker grey background than LabelComFundo's 241.
    ''' </summary>
    Private Sub LabelFundoCinzento(ByVal c As Gizmox.WebGUI.Forms.Label)
        c.BackColor = System.Drawing.ColorTranslator.FromHtml("#d5d5d5")
        c.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.None
    End Sub

    Private Sub LabelFundoBranco(ByVal c As Gizmox.WebGUI.Forms.Label)
        c.BackColor = System.Drawing.Color.White
        c.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.None
    End Sub

    ''' <summary>
    ''' #28517A is RGB 40,81,122, the same blue that LabelMaskedDate builds with FromArgb and the
    ''' TextBox presets use.
    ''' </summary>
    Private Sub LabelData(ByVal c As Gizmox.WebGUI.Forms.Label)
        c.ForeColor = System.Drawing.ColorTranslator.FromHtml("#28517A")
        c.BorderColor = Drawing.Color.DarkGray
        c.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
    End Sub

    ''' <summary>
    ''' Bold black centred header on #F1F1F1 with a white FixedSingle outline;
    ''' TemporarioDGHeaderLeft below differs only in MiddleLeft alignment.
    ''' </summary>
    Private Sub TemporarioDGHeader(ByVal c As Gizmox.WebGUI.Forms.Label)
        c.TextAlign = Drawing.ContentAlignment.MiddleCenter
        c.Font = New Drawing.Font("Trebuchet MS", 8.25!, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CType(0, Byte))
        c.ForeColor = System.Drawing.Color.Black
        c.BackColor = System.Drawing.ColorTranslator.FromHtml("#F1F1F1")
        c.BorderColor = Drawing.Color.White
        c.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle

    End Sub

    Private Sub TemporarioDGHeaderLeft(ByVal c As Gizmox.WebGUI.Forms.Label)
        c.TextAlign = Drawing.ContentAlignment.MiddleLeft
        c.Font = New Drawing.Font("Trebuchet MS", 8.25!, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CType(0, Byte))
        c.ForeColor = System.Drawing.Color.Black
        c.BackColor = System.Drawing.ColorTranslator.FromHtml("#F1F1F1")
        c.BorderColor = Drawing.Color.White
        c.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle

    End Sub

    ''' <summary>
    ''' Sets BorderWidth to 1 explicitly; the other border presets in this class that set
    ''' FixedSingle, apart from LabelMaskedDate, leave the width as it was.
    ''' </summary>
    Private Sub LabelBorderCinzaSuave(ByVal c As Gizmox.WebGUI.Forms.Label)
        c.BorderColor = System.Drawing.ColorTranslator.FromHtml("#d5d5d5")
        c.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        c.BorderWidth = 1
    End Sub

    ''' <summary>
    ''' Colour and style only; the label's existing border width is kept.
    ''' </summary>
    Private Sub SoBorder(ByVal c As Gizmox.WebGUI.Forms.Label)
        c.BorderColor = Drawing.Color.DarkGray
        c.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
    End Sub

    ''' <summary>
    ''' White single border with the width left unchanged.
    ''' </summary>
    Private Sub SoBorderBranco(ByVal c As Gizmox.WebGUI.Forms.Label)
        c.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        c.BorderColor = Drawing.Color.White
    End Sub

    ''' <summary>
    ''' Bold maroon text with the border removed.
    ''' </summary>
    Private Sub LblAviso(ByVal c As Gizmox.WebGUI.Forms.Label)
        c.Font = New Drawing.Font("Trebuchet MS", 8.25!, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CType(0, Byte))
        c.ForeColor = Drawing.Color.Maroon
        c.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.None
    End Sub

    ''' <summary>
    ''' Arial is used only here among the label presets; FromArgb(40, 81, 122) equals #28517A, so
    ''' the text colour matches LabelData.
    ''' </summary>
    Private Sub LabelMaskedDate(ByVal c As Gizmox.WebGUI.Forms.Label)
        c.Font = New Drawing.Font("Arial", 8.25!, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CType(0, Byte))
        c.ForeColor = System.Drawing.Color.FromArgb(40, 81, 122)
        c.BackColor = System.Drawing.Color.White
        c.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        c.BorderWidth = 1
        c.BorderColor = Drawing.Color.DarkGray
        ' This is the only preset in this class that sets Cursor; the hand pointer makes the label
        ' look clickable.
        c.Cursor = Gizmox.WebGUI.Forms.Cursors.Hand
        c.TextAlign = Drawing.ContentAlignment.MiddleCenter
    End Sub

#End Region

End Class
