namespace UserCtlSim
{
    // The event interface of the interop assembly: the provider implements no member of it.
    public interface __UserControlSim_Event
    {
    }
}
