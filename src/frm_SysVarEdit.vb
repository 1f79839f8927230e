' Edits one Homegear system variable in a modal dialog. The constructor stores the variable's
' name, type and current value, then fills the controls for that type. The caller reads SysVarType
' and NewValue after the dialog closes. On any close except Cancel, the closing handler parses the
' entry for the stored type and keeps the dialog open until the entry parses.
Imports HomegearLib

Public Class frm_SysVarEdit
    Private mName As String
    ''' <summary>
    ''' Starts as rpcVoid, but the constructor always overwrites it.
    ''' </summary>
    Private mSysVarType As RPC.RPCVariableType = RPC.RPCVariableType.rpcVoid
    Private mCurrentValue As Object = Nothing
    ''' <summary>
    ''' Stays Nothing unless the closing handler accepts an entry, so it is Nothing after Cancel.
    ''' </summary>
    Private mNewValue As Object = Nothing

    Public ReadOnly Property SysVarType As RPC.RPCVariableType
        Get
            Return mSysVarType
        End Get
    End Property

    Public ReadOnly Property NewValue As Object
        Get
            Return mNewValue
        End Get
    End Property

    ''' <summary>
    ''' Touches the controls, so it must run after InitializeComponent. At most one input control
    ''' ends up visible, and neither does for an unknown type.
    ''' </summary>
    Private Sub InitForm()
        lblSysvarName.Text = mName
        tbNewValue.Visible = False
        combBoolean.Visible = False

        Select Case mSysVarType
            Case RPC.RPCVariableType.rpcString
                lblSysVarType.Text = "String"
                tbNewValue.Visible = True
                lblCurrentValue.Text = mCurrentValue
                tbNewValue.Text = mCurrentValue
                tbNewValue.Focus()

            Case RPC.RPCVariableType.rpcBoolean
                lblSysVarType.Text = "Boolean"
                combBoolean.Visible = True

                If mCurrentValue Then
                    lblCurrentValue.Text = "true"
                    ' Index 0 means true and index 1 means false; the closing handler reads the
                    ' same mapping.
                    combBoolean.SelectedIndex = 0
                Else
                    lblCurrentValue.Text = "false"
                    combBoolean.SelectedIndex = 1
                End If

                combBoolean.Focus()

            Case RPC.RPCVariableType.rpcInteger
                lblSysVarType.Text = "Integer"
                tbNewValue.Visible = True
                ' For example, 1234567 shows in the label with group separators (1,234,567 where
                ' the culture uses commas), while the text box gets plain 1234567 so it can be
                ' parsed unchanged.
                lblCurrentValue.Text = Format(CInt(mCurrentValue), "#,##0")
                tbNewValue.Text = CInt(mCurrentValue).ToString
                tbNewValue.Focus()

            Case RPC.RPCVariableType.rpcFloat
                lblSysVarType.Text = "Float"
                tbNewValue.Visible = True
                lblCurrentValue.Text = CDbl(mCurrentValue).ToString
                tbNewValue.Text = CDbl(mCurrentValue).ToString
                tbNewValue.Focus()

            Case Else
                lblSysVarType.Text = "unbekannt / unknown"

        End Select

    End Sub

    Public Sub New(ByVal SysVarName As String, ByVal SysVarType As RPC.RPCVariableType, CurrentValue As Object)
        InitializeComponent()

        mName = SysVarName
        mSysVarType = SysVarType
        mCurrentValue = CurrentValue
        InitForm()
    End Sub

    Private Sub frm_SysVarEdit_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Cancel skips all parsing and leaves NewValue as Nothing.
        If DialogResult = Windows.Forms.DialogResult.Cancel Then Exit Sub

        ' The form stays open by default, and each branch allows closing only after storing a
        ' value. A type outside the four handled here can close only through Cancel.
        e.Cancel = True
        If mSysVarType = RPC.RPCVariableType.rpcString Then
            mNewValue = tbNewValue.Text
            e.Cancel = False

        ElseIf mSysVarType = RPC.RPCVariableType.rpcBoolean Then
            ' Stores the comparison result, so the first entry gives True.
            mNewValue = combBoolean.SelectedIndex = 0
            e.Cancel = False

        ElseIf mSysVarType = RPC.RPCVariableType.rpcInteger Then
            ' A number that CInt would round beyond the 32-bit range counts as invalid too.
            If Not IsIntegerText(tbNewValue.Text) Then
                MsgBox("Ungültige Ganzzahl / Invalid Integer Value", MsgBoxStyle.Critical, "Fehler / Error")
                Exit Sub
            Else
                mNewValue = CInt(tbNewValue.Text)
                e.Cancel = False
            End If

        ElseIf mSysVarType = RPC.RPCVariableType.rpcFloat Then
            ' The decimal separator that IsNumeric and CDbl accept follows the current culture.
            If Not IsNumeric(tbNewValue.Text) Then
                MsgBox("Ungültige Dezimalzahl / Invalid decimal Value", MsgBoxStyle.Critical, "Fehler / Error")
                Exit Sub
            Else
                mNewValue = CDbl(tbNewValue.Text)
                e.Cancel = False
            End If
        End If
    End Sub
End Class
