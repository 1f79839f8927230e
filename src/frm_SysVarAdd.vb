''' <summary>
''' A dialog that collects a system variable's name, type and initial value. Four radio buttons
''' choose the type, and each one enables its own value input. When the dialog closes with any
''' result except Cancel, the FormClosing handler checks the name and the chosen value, stores the
''' type and the converted value in private fields, and keeps the dialog open until they are valid.
''' Callers read the three properties after the dialog closes.
''' </summary>
Public Class frm_SysVarAdd
  ''' <summary>
  ''' Stays rpcVoid, and mSysVarInitVal stays Nothing, until a non-cancel close gets past
  ''' validation.
  ''' </summary>
  Private mSysVarType As HomegearLib.RPC.RPCVariableType = HomegearLib.RPC.RPCVariableType.rpcVoid
  Private mSysVarInitVal As Object = Nothing

  Public ReadOnly Property SysVarName() As String
    Get
      Return tbVariableName.Text
    End Get
  End Property

  Public ReadOnly Property SysVarType() As HomegearLib.RPC.RPCVariableType
    Get
      Return mSysVarType
    End Get
  End Property

  Public ReadOnly Property SysVarInitValue() As Object
    Get
      Return mSysVarInitVal
    End Get
  End Property


  Private Sub RadioSysVar_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioSysVarString.CheckedChanged, RadioSysVarInteger.CheckedChanged _
    , RadioSysVarBoolean.CheckedChanged, RadioSysVarFloat.CheckedChanged

    ' Each button's event sets only its own input's Enabled from that button's Checked state.
    If sender Is RadioSysVarString Then
      tbValString.Enabled = RadioSysVarString.Checked
    ElseIf sender Is RadioSysVarBoolean Then
      combBoolean.Enabled = RadioSysVarBoolean.Checked
    ElseIf sender Is RadioSysVarInteger Then
      tbValInteger.Enabled = RadioSysVarInteger.Checked
    ElseIf sender Is RadioSysVarFloat Then
      tbValFloat.Enabled = RadioSysVarFloat.Checked
    End If
  End Sub

  Private Sub InitForm()
    ' Each assignment raises CheckedChanged, so every value input's Enabled follows its button;
    ' String is set last.
    RadioSysVarBoolean.Checked = True
    RadioSysVarInteger.Checked = True
    RadioSysVarFloat.Checked = True
    RadioSysVarString.Checked = True
    combBoolean.SelectedIndex = 0
    tbVariableName.Focus()
  End Sub

  Public Sub New()
    MyBase.New()
    InitializeComponent()
    InitForm()
  End Sub

  Private Sub frm_SysVarAdd_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    ' Cancel skips all validation, so the stored type and value are left as they were.
    If DialogResult = Windows.Forms.DialogResult.Cancel Then Exit Sub
    ' Closing stays blocked unless a branch below reaches e.Cancel = False; each Exit Sub after a
    ' message keeps the dialog open.
    e.Cancel = True
    ' The trimmed text is written back, so SysVarName returns the name without surrounding spaces.
    tbVariableName.Text = tbVariableName.Text.Trim

    If tbVariableName.Text.Length = 0 Then
      MsgBox("Ungültiger Variablenname / Variable name is invalid", MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical, "Fehler / Error")
      Exit Sub
    End If

    If RadioSysVarString.Checked Then
      mSysVarType = HomegearLib.RPC.RPCVariableType.rpcString
      mSysVarInitVal = tbValString.Text
      e.Cancel = False
    ElseIf RadioSysVarBoolean.Checked Then
      mSysVarType = HomegearLib.RPC.RPCVariableType.rpcBoolean
      ' Index 0 stores True and any other index stores False.
      mSysVarInitVal = combBoolean.SelectedIndex = 0
      e.Cancel = False
    ElseIf RadioSysVarInteger.Checked Then
      ' A number that CInt would round beyond the 32-bit range counts as invalid too.
      If Not IsIntegerText(tbValInteger.Text) Then
        MsgBox("Ungültige Ganzzahl / Invalid Integer Value", MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical, "Fehler / Error")
        Exit Sub
      Else
        mSysVarType = HomegearLib.RPC.RPCVariableType.rpcInteger
        mSysVarInitVal = CInt(tbValInteger.Text)
        e.Cancel = False
      End If
    ElseIf RadioSysVarFloat.Checked Then
      If Not IsNumeric(tbValFloat.Text) Then
        MsgBox("Ungültige Dezimalzahl / Invalid decimal number Value", MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical, "Fehler / Error")
        Exit Sub
      Else
        mSysVarType = HomegearLib.RPC.RPCVariableType.rpcFloat
        mSysVarInitVal = CDbl(tbValFloat.Text)
        e.Cancel = False
      End If
    End If
  End Sub
End Class
