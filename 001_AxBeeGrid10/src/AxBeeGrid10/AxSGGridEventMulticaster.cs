namespace AxBeeGrid10
{
    using System;
}
