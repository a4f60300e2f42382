<%@ WebHandler Language="VB" Class="PharmacyStore_ReorderLevels" %>
