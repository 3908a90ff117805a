using System;
using System.Collections.Generic;

namespace BRANODEX.Online.Crm
{
    public interface ILabel
    {
        Guid Id { get; set; }

        string Name { get; set; }

        string Description { get; set; }

        string BackgroundColor { get; set; }

        List<int> ResourceTypes { get; }

        DateTimeOffset Created { get; set; }
    }
}
