namespace ESCaxController
{
    /// <summary>The CAD programs by the document type the controllers take (CaxControllerFactory's docType).</summary>
    public enum ESEnum_CaxType
    {
        CAX_AUTOCAD = 1,
        CAX_PROE = 2,
        CAX_SOLIDWORKS = 3,
        CAX_UG = 4
    }
}
