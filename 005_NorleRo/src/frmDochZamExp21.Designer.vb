Partial Class frmDochZamExp21
    Inherits AfrmOkZrusit

    Friend WithEvents opZoznam As System.Windows.Forms.RadioButton
    Friend WithEvents eDoby As ControlLib.netEditBox
    Friend WithEvents lblPrerDoplnCDKazdyDen As System.Windows.Forms.Label

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDochZamExp21))
        Me.opZoznam = New System.Windows.Forms.RadioButton()
        Me.eDoby = New ControlLib.netEditBox()
        Me.lblPrerDoplnCDKazdyDen = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'opZoznam
        '
        Me.opZoznam.Checked = True
        Me.opZoznam.Location = New System.Drawing.Point(672, 16)
        Me.opZoznam.Name = "opZoznam"
        Me.opZoznam.Size = New System.Drawing.Size(184, 20)
        Me.opZoznam.TabIndex = 61
        Me.opZoznam.TabStop = True
        Me.opZoznam.Text = "Vybrané prerušenia"
        Me.opZoznam.Visible = False
        '
        'eDoby
        '
        Me.eDoby.Caption = ""
        Me.eDoby.DecimalPlaces = 0
        Me.eDoby.EnableEdit = True
        Me.eDoby.EnableNegativeValue = False
        Me.eDoby.IntPlaces = 0
        Me.eDoby.KeepEnabledSelectBox = False
        Me.eDoby.KodDouble = 0.0R
        Me.eDoby.KodInt1 = 0
        Me.eDoby.KodInt2 = 0
        Me.eDoby.KodString1 = Nothing
        Me.eDoby.KodString2 = Nothing
        Me.eDoby.Location = New System.Drawing.Point(168, 32)
        Me.eDoby.MultiLine = False
        Me.eDoby.Name = "eDoby"
        Me.eDoby.NumericValue = False
        Me.eDoby.Size = New System.Drawing.Size(336, 24)
        Me.eDoby.TabIndex = 62
        Me.eDoby.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eDoby.tbText = ""
        Me.eDoby.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eDoby.TextBoxMaxLength = 50
        Me.eDoby.TextBoxWidth = 0
        Me.eDoby.TypeCombo = False
        Me.eDoby.Upper1Char = False
        Me.eDoby.UpperChars = False
        Me.eDoby.VisibleCaption = False
        Me.eDoby.VisibleSelectBox = True
        '
        'lblPrerDoplnCDKazdyDen
        '
        Me.lblPrerDoplnCDKazdyDen.Location = New System.Drawing.Point(25, 32)
        Me.lblPrerDoplnCDKazdyDen.Name = "lblPrerDoplnCDKazdyDen"
        Me.lblPrerDoplnCDKazdyDen.Size = New System.Drawing.Size(199, 20)
        Me.lblPrerDoplnCDKazdyDen.TabIndex = 63
        Me.lblPrerDoplnCDKazdyDen.Text = "Poradie pracovných dôb"
        Me.lblPrerDoplnCDKazdyDen.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmDochZamExp21
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(626, 88)
        Me.Controls.Add(Me.eDoby)
        Me.Controls.Add(Me.lblPrerDoplnCDKazdyDen)
        Me.Controls.Add(Me.opZoznam)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDochZamExp21"
        Me.Text = "Nastavenie exportu"
        Me.Controls.SetChildIndex(Me.opZoznam, 0)
        Me.Controls.SetChildIndex(Me.lblPrerDoplnCDKazdyDen, 0)
        Me.Controls.SetChildIndex(Me.eDoby, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
