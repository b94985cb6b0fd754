<%-- A stand-in for the centre's server, for running and testing the client here. --%>
<%@ WebService Class="CentreService.UpWebService, CentreService" %>
