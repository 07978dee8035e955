using System;
using System.Windows.Forms;
using GTA;
using GTA.Math;
using GTA.Native;
using Control = GTA.Control;

public class RepairVehicleScript : Script
{
    private Vehicle playerVehicle;
    private bool isRepairing = false;

    public RepairVehicleScript()
    {
        // Subscribe to the Tick event
        Tick += OnTick;

        // Subscribe to the KeyDown event
        KeyDown += OnKeyDown;
    }

    private void OnTick(object sender, EventArgs e)
    {
        if (Game.Player.Character.IsInVehicle())
        {
            playerVehicle = Game.Player.Character.CurrentVehicle;
        }

        // playerVehicle keeps the last vehicle entered, so the check still works after the player
        // steps out; isRepairing blocks a second start while a repair is running.
        if (playerVehicle != null && !isRepairing)
        {
            // Get the player position
            Vector3 playerPosition = Game.Player.Character.Position;

            // Get the vehicle hood position
            Vector3 hoodPosition = playerVehicle.GetOffsetInWorldCoords(new Vector3(0, 2, 0)); // Adjust these coordinates as needed

            // Check if player is near the hood
            if (playerPosition.DistanceTo(hoodPosition) < 1.0f)
            {
                // Check if E key is pressed
                if (Game.IsControlJustPressed(2, Control.Context))
                {
                    // Start the repair process
                    StartRepairing();
                }
            }
        }
    }

    private void StartRepairing()
    {
        isRepairing = true;
        // The hood opens before the wait so it stays visibly open for the whole ten-second
        // animation.
        playerVehicle.OpenDoor(VehicleDoor.Hood, false, false);

        // Request the animation dictionary
        Function.Call(Hash.REQUEST_ANIM_DICT, "mini@repair");

        // Wait for the animation dictionary to load
        while (!Function.Call<bool>(Hash.HAS_ANIM_DICT_LOADED, "mini@repair"))
        {
            // Yields to the game between polls; a blocking loop without Wait would freeze the
            // script thread, and loading needs frames to progress.
            Wait(100);
        }

        // Play the repair animation
        Game.Player.Character.Task.PlayAnimation("mini@repair", "fixing_a_ped");

        // Wait for 10 seconds
        Wait(10000);

        // Repair the vehicle
        playerVehicle.Repair();
        playerVehicle.Wash();

        // Close the hood
        playerVehicle.CloseDoor(VehicleDoor.Hood, false);

        // Reset the player task
        Game.Player.Character.Task.ClearAll();

        // Remove the animation dictionary
        Function.Call(Hash.REMOVE_ANIM_DICT, "mini@repair");

        // Notify the player
        UI.Notify("Votre véhicule a été réparé !"); // Notification in French

        // Cleared only after every step completes, so the next repair can start on a later tick.
        isRepairing = false;
    }

    private void OnKeyDown(object sender, KeyEventArgs e)
    {
    }
}
