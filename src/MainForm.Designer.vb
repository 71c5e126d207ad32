<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class MainForm
    Inherits Form

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing Then components?.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MenuBar = New MenuStrip()
        Me.OptionsMenu = New ToolStripMenuItem()
        Me.PressureMenu = New ToolStripMenuItem()
        Me.InHgItem = New ToolStripMenuItem()
        Me.HpaItem = New ToolStripMenuItem()
        Me.VisibilityMenu = New ToolStripMenuItem()
        Me.VisMilesItem = New ToolStripMenuItem()
        Me.VisKmItem = New ToolStripMenuItem()
        Me.VisMtrsItem = New ToolStripMenuItem()
        Me.WindMenu = New ToolStripMenuItem()
        Me.WindKtsItem = New ToolStripMenuItem()
        Me.WindMphItem = New ToolStripMenuItem()
        Me.TemperatureMenu = New ToolStripMenuItem()
        Me.TempCItem = New ToolStripMenuItem()
        Me.TempFItem = New ToolStripMenuItem()
        Me.RefreshMenu = New ToolStripMenuItem()
        Me.Refresh5Item = New ToolStripMenuItem()
        Me.Refresh10Item = New ToolStripMenuItem()
        Me.Refresh15Item = New ToolStripMenuItem()
        Me.Refresh30Item = New ToolStripMenuItem()
        Me.Refresh60Item = New ToolStripMenuItem()
        Me.ShowOnUpdateItem = New ToolStripMenuItem()
        Me.SoundOnUpdateItem = New ToolStripMenuItem()
        Me.AlwaysOnTopItem = New ToolStripMenuItem()
        Me.AirportBox = New ComboBox()
        Me.AddButton = New Button()
        Me.RemoveButton = New Button()
        Me.ReportLabel = New Label()
        Me.RefreshTimer = New Timer(Me.components)
        Me.MenuBar.SuspendLayout()
        Me.SuspendLayout()
        Me.MenuBar.Items.AddRange(New ToolStripItem() {Me.OptionsMenu})
        Me.OptionsMenu.DropDownItems.AddRange(New ToolStripItem() {Me.PressureMenu, Me.VisibilityMenu, Me.WindMenu, Me.TemperatureMenu, Me.RefreshMenu, Me.ShowOnUpdateItem, Me.SoundOnUpdateItem, Me.AlwaysOnTopItem})
        Me.OptionsMenu.Text = "&Options"
        Me.PressureMenu.DropDownItems.AddRange(New ToolStripItem() {Me.InHgItem, Me.HpaItem})
        Me.PressureMenu.Text = "&Pressure"
        Me.InHgItem.Name = "InHgItem"
        Me.InHgItem.Text = "inHg"
        Me.HpaItem.Name = "HpaItem"
        Me.HpaItem.Text = "hPa"
        Me.VisibilityMenu.DropDownItems.AddRange(New ToolStripItem() {Me.VisMilesItem, Me.VisKmItem, Me.VisMtrsItem})
        Me.VisibilityMenu.Text = "&Visibility"
        Me.VisMilesItem.Name = "VisMilesItem"
        Me.VisMilesItem.Text = "Miles"
        Me.VisKmItem.Name = "VisKmItem"
        Me.VisKmItem.Text = "Kilometres"
        Me.VisMtrsItem.Name = "VisMtrsItem"
        Me.VisMtrsItem.Text = "Metres"
        Me.WindMenu.DropDownItems.AddRange(New ToolStripItem() {Me.WindKtsItem, Me.WindMphItem})
        Me.WindMenu.Text = "&Wind"
        Me.WindKtsItem.Name = "WindKtsItem"
        Me.WindKtsItem.Text = "Knots"
        Me.WindMphItem.Name = "WindMphItem"
        Me.WindMphItem.Text = "MPH"
        Me.TemperatureMenu.DropDownItems.AddRange(New ToolStripItem() {Me.TempCItem, Me.TempFItem})
        Me.TemperatureMenu.Text = "&Temperature"
        Me.TempCItem.Name = "TempCItem"
        Me.TempCItem.Text = "°C"
        Me.TempFItem.Name = "TempFItem"
        Me.TempFItem.Text = "°F"
        Me.RefreshMenu.DropDownItems.AddRange(New ToolStripItem() {Me.Refresh5Item, Me.Refresh10Item, Me.Refresh15Item, Me.Refresh30Item, Me.Refresh60Item})
        Me.RefreshMenu.Text = "&Refresh every"
        Me.Refresh5Item.Text = "5 minutes"
        Me.Refresh10Item.Text = "10 minutes"
        Me.Refresh15Item.Text = "15 minutes"
        Me.Refresh30Item.Text = "30 minutes"
        Me.Refresh60Item.Text = "60 minutes"
        Me.ShowOnUpdateItem.CheckOnClick = True
        Me.ShowOnUpdateItem.Text = "&Show window on update"
        Me.SoundOnUpdateItem.CheckOnClick = True
        Me.SoundOnUpdateItem.Text = "S&ound on update"
        Me.AlwaysOnTopItem.CheckOnClick = True
        Me.AlwaysOnTopItem.Text = "&Always on top"
        Me.AirportBox.Location = New System.Drawing.Point(12, 32)
        Me.AirportBox.Size = New System.Drawing.Size(150, 21)
        Me.AddButton.Location = New System.Drawing.Point(170, 31)
        Me.AddButton.Text = "&Add"
        Me.RemoveButton.Location = New System.Drawing.Point(250, 31)
        Me.RemoveButton.Text = "&Remove"
        Me.ReportLabel.AutoSize = True
        Me.ReportLabel.Location = New System.Drawing.Point(12, 66)
        Me.AcceptButton = Me.AddButton
        Me.ClientSize = New System.Drawing.Size(480, 220)
        Me.Controls.Add(Me.ReportLabel)
        Me.Controls.Add(Me.RemoveButton)
        Me.Controls.Add(Me.AddButton)
        Me.Controls.Add(Me.AirportBox)
        Me.Controls.Add(Me.MenuBar)
        Me.MainMenuStrip = Me.MenuBar
        Me.Text = "Metar Monitor"
        Me.MenuBar.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents MenuBar As MenuStrip
    Friend WithEvents OptionsMenu, PressureMenu, VisibilityMenu, WindMenu, TemperatureMenu, RefreshMenu As ToolStripMenuItem
    Friend WithEvents InHgItem, HpaItem, VisMilesItem, VisKmItem, VisMtrsItem, WindKtsItem, WindMphItem, TempCItem, TempFItem As ToolStripMenuItem
    Friend WithEvents Refresh5Item, Refresh10Item, Refresh15Item, Refresh30Item, Refresh60Item As ToolStripMenuItem
    Friend WithEvents ShowOnUpdateItem, SoundOnUpdateItem, AlwaysOnTopItem As ToolStripMenuItem
    Friend WithEvents AirportBox As ComboBox
    Friend WithEvents AddButton, RemoveButton As Button
    Friend WithEvents ReportLabel As Label
    Friend WithEvents RefreshTimer As Timer
End Class
