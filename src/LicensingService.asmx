<%@ WebService Language="VB" Class="SGPlus.LicensingService" %>
