// PLACEHOLDER (skeleton)
namespace LorreTro
{
    public class myService : TPDWebReference.TPDService { public void RaiseGPRSConnection() { } }
    public class myTODService : TODWebReference.TODService { }
}
