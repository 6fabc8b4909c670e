<%@ WebService Language="C#" Class="OnlineService.LicenceService, OnlineServiceHost" %>
