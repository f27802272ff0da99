<%@ WebHandler Class="HandlerWithSessionState" %>
