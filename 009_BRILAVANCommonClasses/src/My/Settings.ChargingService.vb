' The ChargingService proxy's endpoint setting (the proxy moved here from 010, whose settings file
' is missing); it points at the online-service stand-in on this machine.
Namespace My

    Partial Friend NotInheritable Class MySettings

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8780/BrilaVanOnlinePayment/ChargingService/ChargingService.asmx")>  _
        Public ReadOnly Property BRILAVAN_CommonClasses_fisoftonlinepayment_ChargingService() As String
            Get
                Return CType(Me("BRILAVAN_CommonClasses_fisoftonlinepayment_ChargingService"),String)
            End Get
        End Property
    End Class
End Namespace
