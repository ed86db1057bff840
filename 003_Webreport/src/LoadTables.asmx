<%@ WebService Language="C#" Class="Web_report.LoadTables" %>
