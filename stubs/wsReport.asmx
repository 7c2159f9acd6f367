<%@ WebService Class="stubs.wsReport" %>
