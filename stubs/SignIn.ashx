<%-- Stand-in for the program's sign-in: see SignIn.ashx.vb beside this file. --%>
<%@ WebHandler Language="VB" Class="SignIn" %>
