' Defines styling classes for Gizmox WebGUI buttons, check boxes and combo boxes. Each derives
' from BaseStyle for its control type and is exposed through IStyle. Apply and ForceApply hand the
' untyped Control straight to the base implementation. ApplyDefaultStyles supplies per-type
' defaults: none for buttons and combo boxes, and blue text for check boxes unless they opt out.
' Each private routine gives one control a fixed look (icon, size, font, colours) and writes only
' the properties it names, so every other property keeps whatever value it already had.
Imports System.Drawing
Imports Gizmox.WebGUI.Forms
Imports Gizmox.WebGUI.Common
Imports Gizmox.WebGUI.Common.Interfaces
Imports Gizmox.WebGUI.Common.Resources

Imports InovarMais.Core.Web.Style
Imports InovarMais.Core.Web


Public Class ButtonStyler
    Inherits BaseStyle(Of Button)
    Implements IStyle


    ''' <summary>
    ''' Left empty, so buttons get no default look; only the named routines below change a button's
    ''' appearance.
    ''' </summary>
    Protected Overrides Sub ApplyDefaultStyles(c As Button)
    End Sub

    'Obrigatório para evitar erro
    Public Overloads Sub Apply(c As Control) Implements InovarMais.Core.Web.Style.IStyle.Apply
        MyBase.Apply(c)
    End Sub

    ''' <summary>
    ''' Delegates unchanged to BaseStyle, so any difference in behaviour from Apply comes from the
    ''' base class.
    ''' </summary>
    Public Overloads Sub ForceApply(c As Control) Implements InovarMais.Core.Web.Style.IStyle.ForceApply
        MyBase.ForceApply(c)
    End Sub

    Private Sub Apagar(ByVal c As Button)
        c.Text = "X"
    End Sub

    ''' <summary>
    ''' The text is cleared so the small inactive save icon, centred, is the only content on a white
    ''' standard button.
    ''' </summary>
    Private Sub BtGravar_Style(ByVal c As Button)
        c.Text = ""
        c.BackgroundImage = MyResources.GetIcon(MyResourcesIcons.GuardarPequenoInativo)
        c.BackgroundImageLayout = Gizmox.WebGUI.Forms.ImageLayout.Center
        c.BackColor = Color.White
        c.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Standard
    End Sub
    ''' <summary>
    ''' Uses the same 72x29 size as AlertGravarGrande, so switching between the inactive and
    ''' animated large save icons does not resize the button.
    ''' </summary>
    Private Sub BtGravarGrandeInativo(ByVal c As Button)
        c.Text = ""
        c.BackgroundImage = MyResources.GetIcon(MyResourcesIcons.GuardarGrandeInativo)
        c.BackgroundImageLayout = Gizmox.WebGUI.Forms.ImageLayout.Center
        c.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Flat
        c.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.None
        c.Size = New Drawing.Size(72, 29)
    End Sub

    Private Sub BtAdicionar_Style(ByVal c As Button)
        c.Text = ""
        c.BackgroundImage = MyResources.GetIcon(MyResourcesIcons.add)
        c.BackgroundImageLayout = Gizmox.WebGUI.Forms.ImageLayout.Center
        c.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Flat
        c.BackColor = Color.Transparent
        c.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.None
    End Sub

    ''' <summary>
    ''' Unlike the icon routines, this keeps the button's text and only sets bold black Arial on
    ''' white.
    ''' </summary>
    Private Sub BtSoTexto(ByVal c As Button)
        c.BackColor = Color.White
        c.Font = New Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        c.ForeColor = Color.Black
    End Sub

    Private Sub BtExcel_Style(ByVal c As Button)
        c.Text = ""
        c.BackgroundImage = MyResources.GetIcon(MyResourcesIcons.excelIcon)
        c.BackgroundImageLayout = Gizmox.WebGUI.Forms.ImageLayout.Center
    End Sub

    ''' <summary>
    ''' The flat style, zero border and transparent hover colour together leave only the 20x20 Excel
    ''' icon visible, with no frame or hover highlight.
    ''' </summary>
    Private Sub BtReportExcel_Style(ByVal c As Button)
        c.Text = ""
        c.BackgroundImage = MyResources.GetIcon(MyResourcesIcons.excelIcon)
        c.BackgroundImageLayout = Gizmox.WebGUI.Forms.ImageLayout.Center
        c.BackColor = Color.Transparent
        c.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Flat
        c.FlatAppearance.MouseOverBackColor = Color.Transparent
        c.FlatAppearance.BorderSize = 0
        c.Size = New Drawing.Size(20, 20)
    End Sub
    ''' <summary>
    ''' Resets a button to plain styling: CustomStyle is emptied and FlatStyle goes back to
    ''' Standard, with a fixed 23x25 size and bold blue Tahoma.
    ''' </summary>
    Private Sub Standard(ByVal c As Button)

        c.BackColor = Color.White
        c.Font = New Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        c.ForeColor = Color.Blue
        c.Size = New Size(23, 25)
        c.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Standard
        c.CustomStyle = ""

    End Sub

    ''' <summary>
    ''' Changes only the image to the animated small save icon, leaving text, layout and size from
    ''' whatever was applied before, such as BtGravar_Style.
    ''' </summary>
    Private Sub AlertGravar(ByVal c As Button)
        c.BackgroundImage = MyResources.GetIcon(MyResourcesIcons.GuardarPequenoAnimado)
    End Sub
    Private Sub AlertGravarGrande(ByVal c As Button)
        c.Text = ""
        c.BackgroundImage = MyResources.GetIcon(MyResourcesIcons.GuardarGrandeAnimado)
        c.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.None
        c.Size = New Drawing.Size(72, 29)
    End Sub
    ''' <summary>
    ''' Gives the search button a square 25x25 size with its icon centred.
    ''' </summary>
    Private Sub BtPesquisar(ByVal c As Button)
        c.Text = ""
        c.BackgroundImage = MyResources.GetIcon(MyResourcesIcons.Pesquisar)
        c.BackgroundImageLayout = Gizmox.WebGUI.Forms.ImageLayout.Center
        c.Size = New Drawing.Size(25, 25)
    End Sub
    ''' <summary>
    ''' Shares the 31x20 size with Nao_Style so the yes and no buttons line up when placed side by
    ''' side.
    ''' </summary>
    Private Sub Sim_Style(ByVal c As Button)
        c.Text = ""
        c.BackgroundImage = MyResources.GetIcon(MyResourcesIcons.LetraSim)
        c.BackgroundImageLayout = Gizmox.WebGUI.Forms.ImageLayout.Center
        c.Size = New Drawing.Size(31, 20)
    End Sub

    Private Sub Nao_Style(ByVal c As Button)
        c.Text = ""
        c.BackgroundImage = MyResources.GetIcon(MyResourcesIcons.LetraNao)
        c.BackgroundImageLayout = Gizmox.WebGUI.Forms.ImageLayout.Center
        c.Size = New Drawing.Size(31, 20)
    End Sub

End Class


Public Class CheckBoxStyler
    Inherits BaseStyle(Of CheckBox)
    Implements IStyle


    Protected Overrides Sub ApplyDefaultStyles(c As CheckBox)
        ' A check box whose CustomTemplate is "NoStyler" skips the blue default and keeps the
        ' colour it already has.
        If c.CustomTemplate = "NoStyler" Then
            Return
        End If
        c.ForeColor = Color.Blue
    End Sub

    'Obrigatório para evitar erro
    Public Overloads Sub Apply(c As Control) Implements InovarMais.Core.Web.Style.IStyle.Apply
        MyBase.Apply(c)
    End Sub

    Public Overloads Sub ForceApply(c As Control) Implements InovarMais.Core.Web.Style.IStyle.ForceApply
        MyBase.ForceApply(c)
    End Sub

    ''' <summary>
    ''' Regular Trebuchet MS with gray text and a dark-gray border, with the box aligned
    ''' middle-left.
    ''' </summary>
    Private Sub TemporarioCheckBox(ByVal c As CheckBox)
        c.Font = New Font("Trebuchet MS", 8.25!, Drawing.FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        c.BorderColor = Color.DarkGray
        c.ForeColor = Color.Gray
        c.CheckAlign = Drawing.ContentAlignment.MiddleLeft
    End Sub

End Class

Public Class ComboBoxStyler
    Inherits BaseStyle(Of ComboBox)
    Implements IStyle


    Protected Overrides Sub ApplyDefaultStyles(c As ComboBox)
    End Sub

    'Obrigatório para evitar erro
    Public Overloads Sub Apply(c As Control) Implements InovarMais.Core.Web.Style.IStyle.Apply
        MyBase.Apply(c)
    End Sub

    Public Overloads Sub ForceApply(c As Control) Implements InovarMais.Core.Web.Style.IStyle.ForceApply
        MyBase.ForceApply(c)
    End Sub

    ''' <summary>
    ''' Sets regular black Tahoma and a single one-pixel dark-gray fixed border.
    ''' </summary>
    Private Sub TemporarioComboBox(ByRef c As ComboBox)
        c.Font = New Font("Tahoma", 8.25!, Drawing.FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        c.BorderColor = Color.DarkGray
        c.ForeColor = Color.Black
        c.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        c.BorderWidth = 1
    End Sub

End Class
