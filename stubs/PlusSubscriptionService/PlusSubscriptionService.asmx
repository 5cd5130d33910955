<%@ WebService Language="VB" Class="StandIn.PlusSubscriptionService" %>
