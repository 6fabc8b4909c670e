Imports System.Reflection


Public Class PaymentFactory
    Public Shared obj As PaymentFactory
    ''' <summary>
    ''' Loads the assembly named by the component and creates ClassName from it by reflection. It
    ''' then calls Initialize with the same component before returning. A Nothing component shows a
    ''' message box and returns Nothing.
    ''' </summary>
    Public Overloads Function CreatePaymentComponent(ByVal paymentCompnent As PaymentComponent) As IPayment
        If paymentCompnent Is Nothing Then
            MsgBox("Company Nothing")
            Return Nothing
        End If
        Dim asm As Assembly = Assembly.Load(paymentCompnent.AssemblyName)

        If asm Is Nothing Then

            Throw New Exception(("Could not load assembly '" + paymentCompnent.AssemblyName + "'"))

        End If

        ' CreateInstance returns Nothing for an unknown type name. DirectCast throws when the type
        ' does not implement IPayment.
        Dim gateway As IPayment = DirectCast(asm.CreateInstance(paymentCompnent.ClassName), IPayment)

        If gateway Is Nothing Then
            Throw New Exception(("Could not create payment components '" + paymentCompnent.ClassName + "'"))
        End If
        gateway.Initialize(paymentCompnent)

        Return gateway

    End Function

    ''' <summary>
    ''' Does the same lookup using SettingsFormClassName. There is no Nothing check on the component
    ''' and no Initialize call.
    ''' </summary>
    Public Overloads Function CreateSettingsForm(ByVal paymentCompnent As PaymentComponent) As System.Windows.Forms.Form

        Dim asm As Assembly = Assembly.Load(paymentCompnent.AssemblyName)

        If asm Is Nothing Then

            Throw New Exception(("Could not load assembly '" + paymentCompnent.AssemblyName + "'"))

        End If

        Dim frm As System.Windows.Forms.Form = DirectCast(asm.CreateInstance(paymentCompnent.SettingsFormClassName), System.Windows.Forms.Form)

        If frm Is Nothing Then

            Throw New Exception(("Could not create settings form '" + paymentCompnent.SettingsFormClassName + "'"))

        End If

        Return frm

    End Function
End Class
