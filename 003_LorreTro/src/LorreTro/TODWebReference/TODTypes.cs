// PLACEHOLDER (skeleton)
namespace LorreTro.TODWebReference
{
    public class UpdateRequest { public string key; public string locCode; }
    public class UpdateResponse { public bool success; public byte[] update; }
    public class CommissionRequest { public string appAbbr, key, locCode, model, os, serialNum; }
    public class CommissionError { public string reason; }
    public class CommissionResponse { public bool success; public string key; public CommissionError error; }
    public class DecommissionRequest { }
    public class DecommissionResponse { }
}
