// PLACEHOLDER (skeleton)
namespace LorreTro
{
    public class PhoneRadio { }
}
