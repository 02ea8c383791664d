Imports DevExpress.XtraEditors
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmVisor
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmVisor))
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.ChkEncripta = New DevExpress.XtraEditors.CheckEdit()
        Me.TxtEncriptada = New DevExpress.XtraEditors.TextEdit()
        Me.TxtOrigen = New DevExpress.XtraEditors.TextEdit()
        Me.CmdGuardar = New DevExpress.XtraEditors.SimpleButton()
        Me.TxtGrupo = New DevExpress.XtraEditors.TextEdit()
        Me.TxtConexion = New DevExpress.XtraEditors.TextEdit()
        Me.TxtSucursal = New DevExpress.XtraEditors.TextEdit()
        Me.CmdMostrar = New DevExpress.XtraEditors.SimpleButton()
        Me.TxtCliente = New DevExpress.XtraEditors.TextEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.TabExpedientes = New DevExpress.XtraLayout.TabbedControlGroup()
        Me.TabExpediente = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem3 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LblConfiguracion = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.TabConfiguraciones = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem7 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem8 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem9 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.FtpConnection = New EnterpriseDT.Net.Ftp.FTPConnection(Me.components)
        Me.TxtGrupo_Escaneo = New DevExpress.XtraEditors.TextEdit()
        Me.LayoutControlItem10 = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.ChkEncripta.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtEncriptada.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtOrigen.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtGrupo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtConexion.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtSucursal.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtCliente.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabExpedientes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabExpediente, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblConfiguracion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabConfiguraciones, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtGrupo_Escaneo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LayoutControl1
        '
        Me.LayoutControl1.Controls.Add(Me.TxtGrupo_Escaneo)
        Me.LayoutControl1.Controls.Add(Me.ChkEncripta)
        Me.LayoutControl1.Controls.Add(Me.TxtEncriptada)
        Me.LayoutControl1.Controls.Add(Me.TxtOrigen)
        Me.LayoutControl1.Controls.Add(Me.CmdGuardar)
        Me.LayoutControl1.Controls.Add(Me.TxtGrupo)
        Me.LayoutControl1.Controls.Add(Me.TxtConexion)
        Me.LayoutControl1.Controls.Add(Me.TxtSucursal)
        Me.LayoutControl1.Controls.Add(Me.CmdMostrar)
        Me.LayoutControl1.Controls.Add(Me.TxtCliente)
        Me.LayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        Me.LayoutControl1.Size = New System.Drawing.Size(592, 220)
        Me.LayoutControl1.TabIndex = 0
        Me.LayoutControl1.Text = "LayoutControl1"
        '
        'ChkEncripta
        '
        Me.ChkEncripta.Location = New System.Drawing.Point(475, 144)
        Me.ChkEncripta.Name = "ChkEncripta"
        Me.ChkEncripta.Properties.Caption = "Encriptar"
        Me.ChkEncripta.Size = New System.Drawing.Size(93, 19)
        Me.ChkEncripta.StyleController = Me.LayoutControl1
        Me.ChkEncripta.TabIndex = 12
        '
        'TxtEncriptada
        '
        Me.TxtEncriptada.Location = New System.Drawing.Point(100, 168)
        Me.TxtEncriptada.Name = "TxtEncriptada"
        Me.TxtEncriptada.Size = New System.Drawing.Size(468, 20)
        Me.TxtEncriptada.StyleController = Me.LayoutControl1
        Me.TxtEncriptada.TabIndex = 11
        '
        'TxtOrigen
        '
        Me.TxtOrigen.Location = New System.Drawing.Point(100, 144)
        Me.TxtOrigen.Name = "TxtOrigen"
        Me.TxtOrigen.Size = New System.Drawing.Size(371, 20)
        Me.TxtOrigen.StyleController = Me.LayoutControl1
        Me.TxtOrigen.TabIndex = 10
        '
        'CmdGuardar
        '
        Me.CmdGuardar.Location = New System.Drawing.Point(421, 118)
        Me.CmdGuardar.Name = "CmdGuardar"
        Me.CmdGuardar.Size = New System.Drawing.Size(147, 22)
        Me.CmdGuardar.StyleController = Me.LayoutControl1
        Me.CmdGuardar.TabIndex = 9
        Me.CmdGuardar.Text = "Guardar"
        '
        'TxtGrupo
        '
        Me.TxtGrupo.Location = New System.Drawing.Point(100, 70)
        Me.TxtGrupo.Name = "TxtGrupo"
        Me.TxtGrupo.Size = New System.Drawing.Size(468, 20)
        Me.TxtGrupo.StyleController = Me.LayoutControl1
        Me.TxtGrupo.TabIndex = 8
        '
        'TxtConexion
        '
        Me.TxtConexion.Location = New System.Drawing.Point(100, 94)
        Me.TxtConexion.Name = "TxtConexion"
        Me.TxtConexion.Size = New System.Drawing.Size(468, 20)
        Me.TxtConexion.StyleController = Me.LayoutControl1
        Me.TxtConexion.TabIndex = 7
        '
        'TxtSucursal
        '
        Me.TxtSucursal.Location = New System.Drawing.Point(100, 46)
        Me.TxtSucursal.Name = "TxtSucursal"
        Me.TxtSucursal.Size = New System.Drawing.Size(468, 20)
        Me.TxtSucursal.StyleController = Me.LayoutControl1
        Me.TxtSucursal.TabIndex = 6
        '
        'CmdMostrar
        '
        Me.CmdMostrar.ImageOptions.Image = CType(resources.GetObject("CmdMostrar.ImageOptions.Image"), System.Drawing.Image)
        Me.CmdMostrar.Location = New System.Drawing.Point(417, 46)
        Me.CmdMostrar.Name = "CmdMostrar"
        Me.CmdMostrar.Size = New System.Drawing.Size(151, 38)
        Me.CmdMostrar.StyleController = Me.LayoutControl1
        Me.CmdMostrar.TabIndex = 5
        Me.CmdMostrar.Text = "&Mostrar"
        '
        'TxtCliente
        '
        Me.TxtCliente.Location = New System.Drawing.Point(100, 70)
        Me.TxtCliente.Name = "TxtCliente"
        Me.TxtCliente.Size = New System.Drawing.Size(313, 20)
        Me.TxtCliente.StyleController = Me.LayoutControl1
        Me.TxtCliente.TabIndex = 4
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.TabExpedientes})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(592, 220)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'TabExpedientes
        '
        Me.TabExpedientes.Location = New System.Drawing.Point(0, 0)
        Me.TabExpedientes.Name = "TabExpedientes"
        Me.TabExpedientes.SelectedTabPage = Me.TabExpediente
        Me.TabExpedientes.SelectedTabPageIndex = 0
        Me.TabExpedientes.Size = New System.Drawing.Size(572, 200)
        Me.TabExpedientes.TabPages.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.TabExpediente, Me.TabConfiguraciones})
        Me.TabExpedientes.Text = "Configuraciones"
        '
        'TabExpediente
        '
        Me.TabExpediente.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.LayoutControlItem2, Me.EmptySpaceItem1, Me.LblConfiguracion, Me.LayoutControlItem10, Me.EmptySpaceItem3})
        Me.TabExpediente.Location = New System.Drawing.Point(0, 0)
        Me.TabExpediente.Name = "TabExpediente"
        Me.TabExpediente.Size = New System.Drawing.Size(548, 154)
        Me.TabExpediente.Text = "Acceso Expedientes"
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.TxtCliente
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(393, 24)
        Me.LayoutControlItem1.Text = "Número Cliente"
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(73, 13)
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.CmdMostrar
        Me.LayoutControlItem2.Location = New System.Drawing.Point(393, 0)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(155, 48)
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextVisible = False
        '
        'EmptySpaceItem3
        '
        Me.EmptySpaceItem3.AllowHotTrack = False
        Me.EmptySpaceItem3.Location = New System.Drawing.Point(196, 0)
        Me.EmptySpaceItem3.Name = "EmptySpaceItem3"
        Me.EmptySpaceItem3.Size = New System.Drawing.Size(197, 24)
        Me.EmptySpaceItem3.TextSize = New System.Drawing.Size(0, 0)
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(274, 48)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(274, 106)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'LblConfiguracion
        '
        Me.LblConfiguracion.AllowHotTrack = False
        Me.LblConfiguracion.Location = New System.Drawing.Point(0, 48)
        Me.LblConfiguracion.Name = "LblConfiguracion"
        Me.LblConfiguracion.Size = New System.Drawing.Size(274, 106)
        Me.LblConfiguracion.TextSize = New System.Drawing.Size(0, 0)
        '
        'TabConfiguraciones
        '
        Me.TabConfiguraciones.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem3, Me.EmptySpaceItem2, Me.LayoutControlItem4, Me.LayoutControlItem5, Me.LayoutControlItem6, Me.LayoutControlItem7, Me.LayoutControlItem8, Me.LayoutControlItem9})
        Me.TabConfiguraciones.Location = New System.Drawing.Point(0, 0)
        Me.TabConfiguraciones.Name = "TabConfiguraciones"
        Me.TabConfiguraciones.Size = New System.Drawing.Size(548, 154)
        Me.TabConfiguraciones.Text = "Configuraciones"
        Me.TabConfiguraciones.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.TxtSucursal
        Me.LayoutControlItem3.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(548, 24)
        Me.LayoutControlItem3.Text = "Sucursal"
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(73, 13)
        '
        'EmptySpaceItem2
        '
        Me.EmptySpaceItem2.AllowHotTrack = False
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(0, 72)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(397, 26)
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.TxtConexion
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 48)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(548, 24)
        Me.LayoutControlItem4.Text = "Cadena"
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(73, 13)
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.TxtGrupo
        Me.LayoutControlItem5.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(548, 24)
        Me.LayoutControlItem5.Text = "Grupo Escaneo"
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(73, 13)
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.Control = Me.CmdGuardar
        Me.LayoutControlItem6.Location = New System.Drawing.Point(397, 72)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.Size = New System.Drawing.Size(151, 26)
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem6.TextVisible = False
        '
        'LayoutControlItem7
        '
        Me.LayoutControlItem7.Control = Me.TxtOrigen
        Me.LayoutControlItem7.Location = New System.Drawing.Point(0, 98)
        Me.LayoutControlItem7.Name = "LayoutControlItem7"
        Me.LayoutControlItem7.Size = New System.Drawing.Size(451, 24)
        Me.LayoutControlItem7.Text = "Cadena"
        Me.LayoutControlItem7.TextSize = New System.Drawing.Size(73, 13)
        '
        'LayoutControlItem8
        '
        Me.LayoutControlItem8.Control = Me.TxtEncriptada
        Me.LayoutControlItem8.Location = New System.Drawing.Point(0, 122)
        Me.LayoutControlItem8.Name = "LayoutControlItem8"
        Me.LayoutControlItem8.Size = New System.Drawing.Size(548, 32)
        Me.LayoutControlItem8.Text = "Resultado"
        Me.LayoutControlItem8.TextSize = New System.Drawing.Size(73, 13)
        '
        'LayoutControlItem9
        '
        Me.LayoutControlItem9.Control = Me.ChkEncripta
        Me.LayoutControlItem9.Location = New System.Drawing.Point(451, 98)
        Me.LayoutControlItem9.Name = "LayoutControlItem9"
        Me.LayoutControlItem9.Size = New System.Drawing.Size(97, 24)
        Me.LayoutControlItem9.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem9.TextVisible = False
        '
        'FtpConnection
        '
        Me.FtpConnection.ParentControl = Me
        Me.FtpConnection.TransferNotifyInterval = CType(4096, Long)
        '
        'TxtGrupo_Escaneo
        '
        Me.TxtGrupo_Escaneo.EditValue = "7"
        Me.TxtGrupo_Escaneo.Location = New System.Drawing.Point(58, 46)
        Me.TxtGrupo_Escaneo.Name = "TxtGrupo_Escaneo"
        Me.TxtGrupo_Escaneo.Size = New System.Drawing.Size(158, 20)
        Me.TxtGrupo_Escaneo.StyleController = Me.LayoutControl1
        Me.TxtGrupo_Escaneo.TabIndex = 13
        '
        'LayoutControlItem10
        '
        Me.LayoutControlItem10.Control = Me.TxtGrupo_Escaneo
        Me.LayoutControlItem10.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem10.Name = "LayoutControlItem10"
        Me.LayoutControlItem10.Size = New System.Drawing.Size(196, 24)
        Me.LayoutControlItem10.Text = "Grupo"
        Me.LayoutControlItem10.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.LayoutControlItem10.TextSize = New System.Drawing.Size(29, 13)
        Me.LayoutControlItem10.TextToControlDistance = 5
        '
        'FrmVisor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(592, 220)
        Me.Controls.Add(Me.LayoutControl1)
        Me.Name = "FrmVisor"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Visor Expediente"
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.ChkEncripta.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtEncriptada.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtOrigen.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtGrupo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtConexion.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtSucursal.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtCliente.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabExpedientes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabExpediente, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblConfiguracion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabConfiguraciones, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtGrupo_Escaneo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents CmdMostrar As SimpleButton
    Friend WithEvents TxtCliente As TextEdit
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents CmdGuardar As SimpleButton
    Friend WithEvents TxtGrupo As TextEdit
    Friend WithEvents TxtConexion As TextEdit
    Friend WithEvents TxtSucursal As TextEdit
    Friend WithEvents TabExpedientes As DevExpress.XtraLayout.TabbedControlGroup
    Friend WithEvents TabConfiguraciones As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem2 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem6 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents TabExpediente As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents TxtEncriptada As TextEdit
    Friend WithEvents TxtOrigen As TextEdit
    Friend WithEvents LayoutControlItem7 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem8 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ChkEncripta As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LayoutControlItem9 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents FtpConnection As EnterpriseDT.Net.Ftp.FTPConnection
    Friend WithEvents EmptySpaceItem3 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LblConfiguracion As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents TxtGrupo_Escaneo As TextEdit
    Friend WithEvents LayoutControlItem10 As DevExpress.XtraLayout.LayoutControlItem
End Class
