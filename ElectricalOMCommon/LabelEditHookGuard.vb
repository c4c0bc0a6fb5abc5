' Subclasses a TreeView's window so that win-event hooks held by the tree's private label-edit
' helper, reached through reflection, are unhooked when that helper is replaced or its window is
' gone. The shared constructor resolves and checks the private fields once, Attach installs one
' guard per tree, WndProc watches reflected begin and end label-edit notifications and the final
' destroy message, and RemoveHooks unhooks the stored handles.
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices
Partial Public NotInheritable Class LabelEditHookGuard
    Inherits NativeWindow

    Private Const WM_NCDESTROY As Integer = &H82
    Private Const WM_REFLECT_NOTIFY As Integer = &H2000 + &H4E
    Private Const TVN_BEGINLABELEDITW As Integer = -459
    Private Const TVN_ENDLABELEDITW As Integer = -460

    Private Shared ReadOnly s_labelEditField As Reflection.FieldInfo
    Private Shared ReadOnly s_hooksInstalledField As Reflection.FieldInfo
    Private Shared ReadOnly s_hookFields() As Reflection.FieldInfo
    ''' <summary>
    ''' Weak keys map each TreeView to its single guard without keeping the tree alive.
    ''' </summary>
    Private Shared ReadOnly s_guards As New ConditionalWeakTable(Of TreeView, LabelEditHookGuard)

    <DllImport("user32.dll", EntryPoint:="UnhookWinEvent")>
    Private Shared Function UnhookWinEvent(hWinEventHook As IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' Any missing or mistyped field returns before the shared fields are set, and s_labelEditField
    ''' is assigned last, so Attach stays inert unless every field was found; exceptions are
    ''' swallowed with the same result.
    ''' </summary>
    Shared Sub New()
        Try
            Dim labelEditField = GetType(TreeView).GetField("_labelEdit", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            If labelEditField Is Nothing Then Return

            Dim helperType = labelEditField.FieldType
            ' DeclaredOnly ignores inherited fields, so this climbs from the field's declared type
            ' to the class that declares the flag itself.
            While helperType IsNot Nothing AndAlso helperType.GetField("_winEventHooksInstalled", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.DeclaredOnly) Is Nothing
                helperType = helperType.BaseType
            End While
            If helperType Is Nothing Then Return

            Dim hooksInstalledField = helperType.GetField("_winEventHooksInstalled", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.DeclaredOnly)
            Dim hookFields = {
                helperType.GetField("_valueChangeHook", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.DeclaredOnly),
                helperType.GetField("_textSelectionChangedHook", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.DeclaredOnly)}

            If hooksInstalledField.FieldType IsNot GetType(Boolean) Then Return
            For Each f In hookFields
                ' Each hook field must be a value type exactly one pointer wide, because
                ' ReadPointer reads it as a raw IntPtr.
                If f Is Nothing OrElse Not f.FieldType.IsValueType OrElse Marshal.SizeOf(f.FieldType) <> IntPtr.Size Then Return
            Next

            s_hooksInstalledField = hooksInstalledField
            s_hookFields = hookFields
            s_labelEditField = labelEditField
        Catch
        End Try
    End Sub

    Private ReadOnly _tree As TreeView

    Private Sub New(tree As TreeView)
        _tree = tree
    End Sub

    Public Shared Sub Attach(tree As TreeView)
        If s_labelEditField Is Nothing OrElse tree Is Nothing Then Return

        Dim guard As LabelEditHookGuard = Nothing
        If Not s_guards.TryGetValue(tree, guard) Then
            guard = New LabelEditHookGuard(tree)
            s_guards.Add(tree, guard)
            ' Reattaching on HandleCreated keeps the guard subclassing the tree after its handle
            ' is recreated.
            AddHandler tree.HandleCreated, Sub() guard.AssignHandle(tree.Handle)

            If tree.IsHandleCreated Then
                guard.AssignHandle(tree.Handle)
            End If
        End If
    End Sub

    Protected Overrides Sub WndProc(ByRef m As Message)
        Dim isLabelEdit = (m.Msg = WM_REFLECT_NOTIFY AndAlso IsLabelEditNotify(m.LParam))
        ' The helper is read before base processing because handling the notification may replace
        ' it; if it differs afterwards, the old helper's hooks are removed.
        Dim oldHelper = If(isLabelEdit, s_labelEditField.GetValue(_tree), Nothing)

        MyBase.WndProc(m)

        If isLabelEdit Then
            If oldHelper IsNot Nothing AndAlso oldHelper IsNot s_labelEditField.GetValue(_tree) Then
                RemoveHooks(oldHelper)
            End If

        ElseIf m.Msg = WM_NCDESTROY Then
            ' On the tree's final destroy message, a helper whose own window already has no handle
            ' gets its hooks removed.
            Dim labelEditControl = TryCast(s_labelEditField.GetValue(_tree), NativeWindow)
            If labelEditControl IsNot Nothing AndAlso labelEditControl.Handle = IntPtr.Zero Then
                RemoveHooks(labelEditControl)
            End If
        End If
    End Sub

    Private Shared Function IsLabelEditNotify(lParam As IntPtr) As Boolean
        If lParam = IntPtr.Zero Then Return False

        ' The notification code follows two pointer-sized NMHDR fields, so it is read at offset 16
        ' in a 64-bit process and 8 in a 32-bit one.
        Dim code = Marshal.ReadInt32(lParam, 2 * IntPtr.Size)
        Return code = TVN_BEGINLABELEDITW OrElse code = TVN_ENDLABELEDITW
    End Function

    ''' <summary>
    ''' Takes down the two win-event hooks a label-edit helper installed and marks them gone.
    ''' </summary>
    Private Shared Sub RemoveHooks(helper As Object)
        ' Once this method clears the flag, later calls for the same helper return early without
        ' unhooking again.
        If helper Is Nothing OrElse Not CBool(s_hooksInstalledField.GetValue(helper)) Then Return
        For Each f In s_hookFields
            Dim hook = ReadPointer(f.GetValue(helper))
            If hook <> IntPtr.Zero Then UnhookWinEvent(hook)
        Next
        s_hooksInstalledField.SetValue(helper, False)
    End Sub

    Private Shared Function ReadPointer(boxed As Object) As IntPtr
        ' Pinning the box fixes its address while the pointer-sized value inside it is read.
        Dim handle = GCHandle.Alloc(boxed, GCHandleType.Pinned)
        Try
            Return Marshal.ReadIntPtr(handle.AddrOfPinnedObject())
        Finally
            handle.Free()
        End Try
    End Function

End Class
