// Stands in for msdatasrc.DataSource, the data source interface of the msdatasrc library; the
// grid's DataSource property is typed with it. Declaration only: no caller binds a data source.
namespace msdatasrc
{
    public interface DataSource
    {
    }
}
