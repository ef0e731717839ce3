namespace AxBeeGrid10
{
    using System.Windows.Forms;
}
