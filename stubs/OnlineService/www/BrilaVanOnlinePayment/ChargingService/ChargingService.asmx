<%@ WebService Language="C#" Class="OnlineService.ChargingService, OnlineServiceHost" %>
