''' <summary>
''' Centres the message box shown inside its Using block over the owner form. The message box is a
''' managed form here, so a call queued on the owner runs once the box's modal loop starts, finds
''' the box among the open forms and moves it.
''' </summary>
Public Class Centered_MessageBox
    Implements IDisposable
    Private ReadOnly owner As Form
    Private isDisposed As Boolean

    Public Sub New(owner As Form)
        Me.owner = owner
        owner.BeginInvoke(New MethodInvoker(AddressOf CenterOnOwner))
    End Sub

    Private Sub CenterOnOwner()
        If isDisposed Then Return
        For Each f As Form In Application.OpenForms
            If f.GetType.DeclaringType Is GetType(MessageBox) Then
                f.Location = New Point(owner.Left + (owner.Width - f.Width) \ 2, owner.Top + (owner.Height - f.Height) \ 2)
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        isDisposed = True
    End Sub
End Class
