<%@ WebService Language="C#" Class="OnlineService.Service, OnlineServiceHost" %>
