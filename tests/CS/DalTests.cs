using NUnit.Framework;
namespace Obberen.Tests
{
    public class DalTests
    {
        [Test] public void Placeholder() { Assert.Pass(); }
    }
}
