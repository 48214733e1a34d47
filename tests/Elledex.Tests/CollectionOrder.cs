using System.Collections.Generic;
using System.Linq;
using Xunit;
using Xunit.Abstractions;

[assembly: TestCollectionOrderer("Elledex.Tests.CollectionOrder", "Elledex.Tests")]

namespace Elledex.Tests
{
    /// <summary>
    /// Runs the test collections in the order of their names, so the screens' collections keep one order ("Core"
    /// before "XpoDefault"): Mono's window contexts post to the first interface thread made in the process.
    /// </summary>
    public class CollectionOrder : ITestCollectionOrderer
    {
        public IEnumerable<ITestCollection> OrderTestCollections(IEnumerable<ITestCollection> testCollections) =>
            testCollections.OrderBy(collection => collection.DisplayName);
    }
}
