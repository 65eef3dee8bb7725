// Stand-in for the mobile-app partner's interface library (namespace CATTLE.APPLICATION.INTERFACES), which is
// not to be had. It holds only what the program uses: the species list, with the one value the herd sync
// writes (basTPOImpExp.3: BOVINE).
namespace CATTLE.APPLICATION.INTERFACES
{
    public enum SpeciesTypesEnum : short
    {
        BOVINE = 1
    }
}
