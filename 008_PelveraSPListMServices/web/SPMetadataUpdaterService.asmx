<%@ WebService Language="C#" Class="Pelvera.SPListM.Services.SPMetadataUpdaterService, Pelvera.SPListM.Services" %>
