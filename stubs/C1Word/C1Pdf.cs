// Stand-in for C1.C1Pdf.C1PdfDocument and C1.C1Preview.C1MultiDocument, which no package registry
// serves. Own code, written from the project's callers (025 Form2 designer): they only set the
// document information and options; nothing in the project draws or saves a PDF through them.
using System;

namespace C1.C1Pdf
{
    public class PdfDocumentInfo
    {
        public string Author { get; set; } = "";
        public DateTime CreationDate { get; set; }
        public string Creator { get; set; } = "";
        public string Keywords { get; set; } = "";
        public string Producer { get; set; } = "";
        public string Subject { get; set; } = "";
        public string Title { get; set; } = "";
    }

    public class C1PdfDocument
    {
        public PdfDocumentInfo DocumentInfo { get; } = new PdfDocumentInfo();
        public int MaxHeaderBookmarkLevel { get; set; }
        public string PdfVersion { get; set; } = "1.3";
        public object RefDC { get; set; }
        public float RotateAngle { get; set; }
        public bool UseFastTextOut { get; set; }
        public bool UseFontShaping { get; set; }
    }
}

namespace C1.C1Preview
{
    public class C1MultiDocument
    {
        public string DocumentName { get; set; }
    }
}
