// Stand-in for ComponentFactory.Krypton.Navigator (not served): KryptonPage takes the designer's BeginInit/EndInit.
using System.ComponentModel;

namespace ComponentFactory.Krypton.Navigator
{
    public partial class KryptonPage : ISupportInitialize
    {
        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }
    }
}
