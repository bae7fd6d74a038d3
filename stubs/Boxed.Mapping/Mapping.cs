// Stands in for the Boxed.Mapping library (IMapper and its Map/MapList extension methods), which is
// not served.
using System.Collections.Generic;

namespace Boxed.Mapping
{
    /// <summary>Copies what a TSource holds onto an existing TDestination.</summary>
    public interface IMapper<TSource, TDestination>
    {
        void Map(TSource source, TDestination destination);
    }

    public static class MapperExtensions
    {
        /// <summary>A new TDestination filled from source.</summary>
        public static TDestination Map<TSource, TDestination>(this IMapper<TSource, TDestination> mapper, TSource source)
            where TDestination : new()
        {
            var destination = new TDestination();
            mapper.Map(source, destination);
            return destination;
        }

        /// <summary>One new TDestination per source item, in the same order.</summary>
        public static List<TDestination> MapList<TSource, TDestination>(this IMapper<TSource, TDestination> mapper, IEnumerable<TSource> source)
            where TDestination : new()
        {
            var list = new List<TDestination>();
            foreach (TSource item in source) list.Add(mapper.Map(item));
            return list;
        }
    }
}
