/*
 * Runs a dice game between one human and a computer player on a board of Boxes that each side
 * walks as its own linked list of nodes (Player1Nodes and Player2Nodes). A turn starts in
 * PlayGame, which rolls the die and then, depending on locked coins and the rolled value, releases
 * a coin, asks the human to tap a coin (BoxTapped) or picks a move for the computer
 * (PlayForComputer). Moves are checked by ValidatePlayerCoinMovement and carried out by MoveCoin,
 * which can capture opposing coins. ContinueOrSwitch then grants another roll on 1, 5 or 6 or
 * hands the turn over, calling PlayGame again whenever the computer is next. The human's turn
 * shows through the shared IsPlayerTurn, CurrentPlayer, CanRoll and IsCoinSelectable flags.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Input;
using Quatevik.Dto;
using Quatevik.Models;
using Prism.Navigation;
using Random = Quatevik.Utils.Random;

namespace Quatevik.ViewModels
{
    public class PlayWithComputerViewModel : BasePlayViewModel, INotifyPropertyChanged
    {
        /// <summary>
        /// Default hex color strings; Initialize replaces them when the navigation parameters carry
        /// values, before either Player is built from them.
        /// </summary>
        private string _boardColor = "#FFFF0000";

        private string _player1CoinColor = "#FF0000FF";

        private string _player2CoinColor = "#FFFF0000";

        /// <summary>
        /// Like the other bindable properties here, the setter returns early on an equal value, so
        /// a change notification is raised only when the value really changes.
        /// </summary>
        public string BoardColor
        {
            get => _boardColor;
            set
            {
                if (string.Equals(_boardColor, value, StringComparison.Ordinal))
                    return;

                _boardColor = value;
                RaisePropertyChanged(nameof(BoardColor));
            }
        }

        /// <summary>
        /// Backed by _player1CoinColor and filled from the "Player1CoinColor" navigation key; it is
        /// the human side's coin color.
        /// </summary>
        public string PlayerCoinColor
        {
            get => _player1CoinColor;
            set
            {
                if (string.Equals(_player1CoinColor, value, StringComparison.Ordinal))
                    return;

                _player1CoinColor = value;
                RaisePropertyChanged(nameof(PlayerCoinColor));
            }
        }

        /// <summary>
        /// Backed by _player2CoinColor and filled from the "ComputerCoinColor" navigation key.
        /// </summary>
        public string ComputerCoinColor
        {
            get => _player2CoinColor;
            set
            {
                if (string.Equals(_player2CoinColor, value, StringComparison.Ordinal))
                    return;

                _player2CoinColor = value;
                RaisePropertyChanged(nameof(ComputerCoinColor));
            }
        }

        /// <summary>
        /// True while the human is to act; SwitchPlayer and Initialize keep it in step with
        /// CurrentPlayer, and most branches in the turn logic read it to pick Player1 or Player2
        /// data.
        /// </summary>
        private bool isPlayerTurn;

        public bool IsPlayerTurn
        {
            get => isPlayerTurn;
            set
            {
                if (isPlayerTurn == value)
                    return;

                isPlayerTurn = value;
                RaisePropertyChanged(nameof(IsPlayerTurn));
            }
        }

        private Player currentPlayer;

        public Player CurrentPlayer
        {
            get => currentPlayer;
            set
            {
                if (Equals(currentPlayer, value))
                    return;

                currentPlayer = value;
                RaisePropertyChanged(nameof(CurrentPlayer));
            }
        }

        private string userMessage;

        public string UserMessage
        {
            get => userMessage;
            set
            {
                if (string.Equals(userMessage, value, StringComparison.Ordinal))
                    return;

                userMessage = value;
                RaisePropertyChanged(nameof(UserMessage));
            }
        }

        /// <summary>
        /// Cleared at the start of every roll and set again only where the human may roll next:
        /// after Initialize, after a capture, on a bonus roll, or when the turn switches back to
        /// Player1.
        /// </summary>
        bool canRoll;

        public bool CanRoll
        {
            get => canRoll;
            set
            {
                if (canRoll == value)
                    return;

                canRoll = value;
                RaisePropertyChanged(nameof(CanRoll));
            }
        }

        /// <summary>
        /// Holds the last rolled value; RollDice overwrites it on every animation frame, so it is
        /// only the final roll once RollDice has returned.
        /// </summary>
        private int _dieValue;

        public int DieValue { 
            get
            {
                return _dieValue;
            }
            set
            {
                if (_dieValue == value)
                    return;

                _dieValue = value;
                RaisePropertyChanged(nameof(DieValue));
            }
        }

        /// <summary>
        /// Rotation and the two translations are animation values written frame by frame in
        /// RollDice and reset only for rotation at the end.
        /// </summary>
        private int rotation;

        public int Rotation
        {
            get => rotation;
            set
            {
                if (rotation == value)
                    return;

                rotation = value;
                RaisePropertyChanged(nameof(Rotation));
            }
        }

        private int translationX;

        public int TranslationX
        {
            get => translationX;
            set
            {
                if (translationX == value)
                    return;

                translationX = value;
                RaisePropertyChanged(nameof(TranslationX));
            }
        }

        private int translationY;

        public int TranslationY
        {
            get => translationY;
            set
            {
                if (translationY == value)
                    return;

                translationY = value;
                RaisePropertyChanged(nameof(TranslationY));
            }
        }

        private bool isRolling;

        public bool IsRolling
        {
            get => isRolling;
            set
            {
                if (isRolling == value)
                    return;

                isRolling = value;
                RaisePropertyChanged(nameof(IsRolling));
            }
        }

        /// <summary>
        /// BoxTapped ignores every tap while this is false; ChooseCoinToMove sets it for the human,
        /// and BoxTapped clears it as soon as a tap is accepted.
        /// </summary>
        private bool isCoinSelectable;

        public bool IsCoinSelectable
        {
            get => isCoinSelectable;
            set
            {
                if (isCoinSelectable == value)
                    return;

                isCoinSelectable = value;
                RaisePropertyChanged(nameof(IsCoinSelectable));
            }
        }

        /// <summary>
        /// A new Command is built on each read of the property; it does not check CanRoll itself.
        /// </summary>
        public ICommand RollCommand => new Xamarin.Forms.Command(async () => await PlayGame());

        /// <summary>
        /// Forwards the tapped Box to BoxTapped, which only acts when IsCoinSelectable is true.
        /// </summary>
        public ICommand BoxTappedCommand => new Xamarin.Forms.Command<Box>(async (box) => await BoxTapped(box));



        public PlayWithComputerViewModel()
        {

        }

        /// <summary>
        /// Async void so it can match the navigation override; callers do not wait for the setup
        /// below to finish.
        /// </summary>
        public async override void Initialize(INavigationParameters parameters)
        {
            CanNavigate = true;
            base.Initialize(parameters);
            // Setup runs only on a fresh navigation, so returning to this page does not rebuild
            // the players and coins.
            if (parameters != null && IsNewNavigation(parameters))
            {
                // The work runs on a thread pool thread, so the property changes raised inside it
                // come from that thread.
                await Task.Run(() =>
                {
                    if (parameters.TryGetValue(nameof(BoardColor), out string boardColor))
                    {
                        BoardColor = boardColor;
                    }
                    // The board color is read with nameof(BoardColor), but the two coin colors use
                    // literal keys that do not match their property names.
                    if (parameters.TryGetValue("Player1CoinColor", out string player1CoinColor))
                    {
                        PlayerCoinColor = player1CoinColor;
                    }
                    if (parameters.TryGetValue("ComputerCoinColor", out string player2CoinColor))
                    {
                        ComputerCoinColor = player2CoinColor;
                    }

                    Player1 = new Player()
                    {
                        PlayerId = Guid.NewGuid(),
                        Name = "Player 1",
                        CoinColor = Xamarin.Forms.Color.FromHex(PlayerCoinColor),
                        Coins = new System.Collections.ObjectModel.ObservableCollection<Coin>(),
                        IsComputer = false,
                        CanGoInnerBlock = true,
                        IsGameStarted = true
                    };
                    // The computer keeps a fixed PlayerId while the human gets a new one each
                    // game; SwitchPlayer tells the sides apart by this id. Both start with
                    // IsGameStarted and CanGoInnerBlock true, so the start gate in PlayGame and
                    // the inner-block check are open from the first roll.
                    Player2 = new Player()
                    {
                        PlayerId = new Guid("85F2CE48-5206-4D2E-8B13-BF2A5DB5B991"),
                        Name = "Computer",
                        CoinColor = Xamarin.Forms.Color.FromHex(ComputerCoinColor),
                        Coins = new System.Collections.ObjectModel.ObservableCollection<Coin>(),
                        IsComputer = true,
                        CanGoInnerBlock = true,
                        IsGameStarted = true
                    };

                    // The human always moves first; with IsPlayerTurn true the message reads "Your
                    // turn. Roll the Dice".
                    CurrentPlayer = Player1;
                    IsPlayerTurn = true;
                    CanRoll = true;
                    UserMessage = $"{(IsPlayerTurn ? "Your" : string.Empty)} turn. Roll the Dice";
                    DieValue = 1;

                    // AddPath and InitializeCoins are called last because the coins take the
                    // players' CoinColor values set just above.
                    AddPath();
                    InitializeCoins(Player1.CoinColor, Player2.CoinColor);
                });
            }
        }

        /// <summary>
        /// Handles a human tap: validates and moves the coin on the tapped box, then either keeps
        /// the turn (capture), asks for another tap, or hands off to ContinueOrSwitch. Exceptions
        /// are logged and swallowed, which leaves the flags as they were at the failure.
        /// </summary>
        public async Task BoxTapped(Box selectedBox)
        {
            try
            {
                if (IsCoinSelectable)
                {
                    // Rejects empty boxes and any box holding a computer coin, so only boxes that
                    // hold only the human's coins go on.
                    if (!selectedBox.HasCoin || selectedBox.Coins.Any(c => !c.IsPlayerCoin))
                    {
                        SetUserMessage("You could not move the selected coin. Select other Coin to move");
                        return;
                    }

                    // Selection is switched off before the awaits below, so a second tap cannot
                    // start another move while this one runs.
                    if (IsPlayerTurn)
                    {
                        IsCoinSelectable = false;
                        // LinkedList.Find returns the first node whose value is the tapped Box,
                        // giving the position on the human's own path.
                        var currentNode = Player1Nodes.Find(selectedBox);
                        var canMove = await ValidatePlayerCoinMovement(DieValue, CurrentPlayer, currentNode);
                        if (canMove)
                        {
                            var killed = await MoveCoin(DieValue, CurrentPlayer, currentNode);
                            // A capture gives the human another roll and opens the inner block;
                            // the method returns here without calling ContinueOrSwitch, whatever
                            // the die value.
                            if (killed)
                            {
                                Player1.CanGoInnerBlock = true;
                                CanRoll = true;
                                SetUserMessage("Roll Dice Again");
                                return;
                            }
                        }
                        else
                        {
                            // The tapped coin cannot move, so the tap is rejected only if some
                            // other coin could; if none can, control falls through and the roll is
                            // spent in ContinueOrSwitch.
                            var isMovementAvailable = await CheckIfMovementPossible(DieValue, CurrentPlayer);
                            if (isMovementAvailable)
                            {
                                SetUserMessage("You could not move the selected coin. Select other Coin to move");
                                IsCoinSelectable = true;
                                CanRoll = false;
                                return;
                            }
                        }
                    }
                    // Reached after an ordinary move with no capture, or when no coin can move at
                    // all.
                    await ContinueOrSwitch();
                }
            }
            catch (Exception ex)
            {
                Telemetry.TrackException("PlayWithComputerViewModel.BoxTapped", ex);
            }
        }

        /// <summary>
        /// Ends a roll: 1, 5 or 6 keeps the turn, any other value passes it on. Whenever the
        /// computer is to act next it calls PlayGame itself after a short pause, so computer turns
        /// chain through recursive calls until the turn returns to the human.
        /// </summary>
        private async Task ContinueOrSwitch()
        {
            try
            {
                // Example: a 5 on the human's turn shows "Roll Dice Again" and sets CanRoll; a 3
                // calls SwitchPlayer and then runs the computer's turn.
                if (DieValue == 1 || DieValue == 5 || DieValue == 6)
                {
                    SetUserMessage($"{(IsPlayerTurn ? "Roll Dice Again" : "Computer gets another chance to roll")}");
                    if (!IsPlayerTurn)
                    {
                        // The short delay spaces out the computer's consecutive rolls before the
                        // next PlayGame.
                        await Task.Delay(300);
                        await PlayGame();
                    }
                    else
                    {
                        CanRoll = true;

                    }
                }
                else
                {
                    // SwitchPlayer flips IsPlayerTurn, so the check below sees the new side.
                    await SwitchPlayer();
                    if (!IsPlayerTurn)
                    {
                        await Task.Delay(300);
                        await PlayGame();
                    }
                }
            }
            catch (Exception ex)
            {
                Telemetry.TrackException("PlayWithComputerViewModel.ContinueOrSwitch", ex);
            }
        }

        /// <summary>
        /// Runs one roll for CurrentPlayer: rolls, applies the start gate, then releases a locked
        /// coin on 1 or 5 or looks for a legal move. Each path ends in ChooseCoinToMove (which
        /// waits for the human or plays the computer) or in ContinueOrSwitch.
        /// </summary>
        public async Task PlayGame()
        {
            CanRoll = false;
            await RollDice();
            // A side whose IsGameStarted is false needs a 1 before it may play; any other value
            // passes the turn on.
            if (!CurrentPlayer.IsGameStarted)
            {

                // The 2 second pause leaves the refusal message visible to the human before the
                // turn moves on.
                if (DieValue != 1)
                {
                    if (IsPlayerTurn)
                    {
                        SetUserMessage("Sorry! You have to get 1 to start game.");
                        await Task.Delay(2000);
                    }
                    await SwitchPlayer();
                    if (!IsPlayerTurn)
                    {
                        await Task.Delay(300);
                        await PlayGame();
                    }
                    return;
                }
                else
                {
                    // On a 1 the side is marked started, and the rest of this roll is played as
                    // normal.
                    GameStarted();
                }
            }
            //At least one element in the source sequence satisfies the condition
            if (IsPlayerTurn ? Player1.Coins.Any(c => c.IsLocked) :
                Player2.Coins.Any(c => c.IsLocked))
            {
               

                // With a locked coin, a 1 or 5 always releases one coin rather than moving
                // another; other values fall to the normal movement check.
                if (DieValue == 1 || DieValue == 5)
                {
                    if (IsPlayerTurn)
                    {
                        var releaseCoin = Player1.Coins.FirstOrDefault(c => c.IsLocked);
                        if (releaseCoin != null)
                        {
                            // The release runs on the main thread because it changes the coin
                            // collection and the start Box, which the view observes.
                            await Xamarin.Forms.Device.InvokeOnMainThreadAsync(async () =>
                            {
                                releaseCoin.IsLocked = false;
                                var index = Player1.Coins.IndexOf(releaseCoin);
                                // Writing the same coin back at its index makes the
                                // ObservableCollection raise a Replace change, so the view redraws
                                // the now unlocked coin.
                                Player1.Coins[index] = releaseCoin;
                                AH_Box.AddCoin(releaseCoin);
                                // Since the die is 1 or 5 here, ContinueOrSwitch grants another
                                // roll.
                                await ContinueOrSwitch();
                            });
                        }
                        else
                        {
                            await ChooseCoinToMove();
                        }
                    }
                    else
                    {
                        var releaseCoin = Player2.Coins.FirstOrDefault(c => c.IsLocked);
                        if (releaseCoin != null)
                        {
                            await Xamarin.Forms.Device.InvokeOnMainThreadAsync(async () =>
                            {
                                releaseCoin.IsLocked = false;
                                var index = Player2.Coins.IndexOf(releaseCoin);
                                Player2.Coins[index] = releaseCoin;
                                BH_Box.AddCoin(releaseCoin);
                                await ContinueOrSwitch();
                            });
                        }
                        else
                        {
                            await ChooseCoinToMove();
                        }
                    }

                }
                else
                {
                    // If no coin can use the roll, the roll is spent and ContinueOrSwitch decides
                    // whether the same side rolls again.
                    var canMove = await CheckIfMovementPossible(DieValue, CurrentPlayer);
                    if (canMove)
                    {
                        await ChooseCoinToMove();
                    }
                    else
                    {
                        await ContinueOrSwitch();
                    }
                }
            }
            else
            {
                var canMove = await CheckIfMovementPossible(DieValue, CurrentPlayer);
                if (canMove)
                {
                    await ChooseCoinToMove();
                }
                else
                {
                    await ContinueOrSwitch();
                }
            }

        }

        /// <summary>
        /// Branches on the side to move: the human is asked to tap a coin and control returns to
        /// the view until BoxTapped runs; the computer's move is chosen at once.
        /// </summary>
        private async Task ChooseCoinToMove()
        {
            if (IsPlayerTurn)
            {
                SetUserMessage($"Select Coin to Move {DieValue}");
                IsCoinSelectable = true;
            }
            else
            {
                await PlayForComputer();
            }
        }
        /// <summary>
        /// Picks the computer's move by scanning its path in order and sorting each legal coin into
        /// capture, finish and plain-move lists, then prefers a capture, then a finish, then a
        /// plain move. A capture leads to another PlayGame; anything else, including no move, ends
        /// in ContinueOrSwitch.
        /// </summary>
        private async Task PlayForComputer()
        {
            try
            {
                var currentNode = Player2Nodes.First;
                // Locked coins are counted as visited up front, so the scan stops as soon as the
                // on-board coins add up to six.
                var coinsVisited = Player2.Coins.Where(c => c.IsLocked).ToList().Count;
                var CoinsToHome = new List<LinkedListNode<Box>>();
                var CoinsToKill = new List<LinkedListNode<Box>>();
                var CoinsToMove = new List<LinkedListNode<Box>>();
                // The walk reads currentNode.Next first, so it relies on Player2Nodes having at
                // least one node.
                while (currentNode.Next != null && (coinsVisited < 6))
                {
                    // Boxes are matched to the computer by color, and a stacked box adds all of
                    // its coins to the visited count at once.
                    if (currentNode.Value.HasCoin && currentNode.Value.BoxCoinColor == Player2.CoinColor)
                    {
                        coinsVisited += currentNode.Value.CoinsCount;
                        var canMove = await ValidatePlayerCoinMovement(DieValue, CurrentPlayer, currentNode);
                        if (canMove)
                        {
                            var destinationNode = currentNode;


                            // Walks DieValue steps to find where the coin would land; null means
                            // it ran past the end of the path, which ValidatePlayerCoinMovement
                            // only allows on the exact final step.
                            for (int i = 1; i <= DieValue; i++)
                            {
                                destinationNode = destinationNode.Next;
                                if (destinationNode == null)
                                    break;
                            }



                            // Finishing off the path, or landing on a home box with no human
                            // coins, counts as reaching home.
                            if (destinationNode == null || (destinationNode.Value.IsHome && (!destinationNode.Value.HasCoin || destinationNode.Value.Coins.All(c => !c.IsPlayerCoin))))
                            {
                                CoinsToHome.Add(currentNode);
                            }
                            else if ((!destinationNode.Value.IsHome && destinationNode.Value.HasCoin && destinationNode.Value.Coins.Any(c => c.IsPlayerCoin)))
                            {
                                // Landing on a non-home box that holds a human coin is a capture.
                                CoinsToKill.Add(currentNode);
                            }
                            else if ((!destinationNode.Value.IsHome && (!destinationNode.Value.HasCoin || (destinationNode.Value.IsMultipleCoinsAllowed && destinationNode.Value.Coins.All(c => !c.IsPlayerCoin)))))
                            {
                                // A plain move lands on an empty non-home box, or on one that
                                // allows stacking and holds no human coins.
                                CoinsToMove.Add(currentNode);
                            }

                        }
                    }

                    currentNode = currentNode.Next;
                }

                var killed = false;
                // The lists are built in path order, so Last picks the candidate furthest along
                // the path for a capture or a finish.
                if (CoinsToKill.Any())
                {
                    var nodeToMove = CoinsToKill.Last();
                    killed = await MoveCoin(DieValue, CurrentPlayer, nodeToMove);
                }
                else if (CoinsToHome.Any())
                {
                    var nodeToMove = CoinsToHome.Last();
                    killed = await MoveCoin(DieValue, CurrentPlayer, nodeToMove);
                }
                else if (CoinsToMove.Any())
                {
                    // OrderBy is stable and false sorts first, so coins not standing on a home box
                    // are preferred, and among them the one earliest on the path moves.
                    CoinsToMove = CoinsToMove.OrderBy(c => c.Value.IsHome).ToList();
                    var nodeToMove = CoinsToMove.First();
                    killed = await MoveCoin(DieValue, CurrentPlayer, nodeToMove);
                }


                // As with the human, a capture opens the inner block and gives the computer
                // another roll straight away.
                if (killed)
                {
                    Player2.CanGoInnerBlock = true;
                    await PlayGame();
                }
                else
                {
                    await ContinueOrSwitch();
                }

            }
            catch (Exception ex)
            {
                // On failure the turn is still handed on, so the computer's turn does not stop
                // halfway.
                Telemetry.TrackException("PlayWithComputerViewModel.PlayForComputer", ex);
                await ContinueOrSwitch();

            }

        }
 
        


        /// <summary>
        /// Decides whether a coin on currentNode may move dieValue steps along its path, with no
        /// side effects other than an optional message. With checkingMovement true (from
        /// CheckIfMovementPossible) the message and the 3 second pause are skipped so scans run
        /// quietly. Exceptions give false.
        /// </summary>
        private async Task<bool> ValidatePlayerCoinMovement(int dieValue, Player currentPlayer, LinkedListNode<Box> currentNode, bool checkingMovement = false)
        {
            try
            {
                var canMove = false;


                var destinationNode = currentNode;
                // Walking off the path is legal only on the last step. Example with a coin on the
                // next-to-last node: a 2 gives null at i = 2 and returns true, while a 3 gives
                // null at i = 2 and returns false.
                for (int i = 1; i <= dieValue; i++)
                {
                    destinationNode = destinationNode.Next;
                    if (destinationNode == null)
                    {
                        return i == dieValue;
                    }
                }
                // The inner block stays closed until the side has CanGoInnerBlock, which a capture
                // sets.
                if (destinationNode.Value.IsInnerBlock && !currentPlayer.CanGoInnerBlock)
                {
                    if (!checkingMovement)
                    {
                        Xamarin.Forms.Device.BeginInvokeOnMainThread(() =>
                        {
                            SetUserMessage("You should kill the opponent atleast once to enter the inner block.");
                        });
                        // The pause keeps the refusal message on screen before the caller goes on.
                        await Task.Delay(3000);
                    }
                    return false;
                }
                // Here c.IsPlayerCoin != currentPlayer.IsComputer means "the mover's own coin".
                // Home boxes only take empty or own-only stacks. DH_Box, LHL_Box and LHR_Box are
                // checked together: DH_Box must hold no opposing coin, and so must LHL_Box for the
                // computer or LHR_Box for the human. Off home, the box may be empty, hold only
                // opposing coins (a capture) or allow stacking.
                if (destinationNode.Value.IsHome)
                {
                    if(destinationNode.Value == DH_Box || destinationNode.Value == LHL_Box || destinationNode.Value == LHR_Box)
                    {
                        canMove = !DH_Box.HasCoin || DH_Box.Coins.All(c => c.IsPlayerCoin != currentPlayer.IsComputer);
                        if (currentPlayer.IsComputer)
                            canMove = canMove && (!LHL_Box.HasCoin || LHL_Box.Coins.All(c => c.IsPlayerCoin != currentPlayer.IsComputer));
                        else
                            canMove = canMove && (!LHR_Box.HasCoin || LHR_Box.Coins.All(c => c.IsPlayerCoin != currentPlayer.IsComputer));

                    }
                    else
                        canMove = !destinationNode.Value.HasCoin || destinationNode.Value.Coins.All(c => c.IsPlayerCoin != currentPlayer.IsComputer);
                }
                else
                    canMove = !destinationNode.Value.HasCoin || destinationNode.Value.Coins.All(c => c.IsPlayerCoin == currentPlayer.IsComputer) || destinationNode.Value.IsMultipleCoinsAllowed;

                return canMove;
            }
            catch (Exception ex)
            {
                Telemetry.TrackException("PlayWithComputerViewModel.ContinueOrSwitch", ex);
                return false;
            }
        }

        /// <summary>
        /// Moves one coin from currentNode dieValue steps and returns whether it captured. It
        /// relies on ValidatePlayerCoinMovement having approved the step count. Finishing may end
        /// the game and navigate to the root page.
        /// </summary>
        private async Task<bool> MoveCoin(int dieValue, Player player, LinkedListNode<Box> currentNode)
        {
            try
            {
                var isDone = false;
                var killed = false;
                // The coin is taken off its box before the walk, so the source Box is updated
                // whichever way the move ends.
                var coinToMove = currentNode.Value.RemoveCoin();

                // isDone is set only when the path runs out on exactly the last step, matching the
                // rule in ValidatePlayerCoinMovement.
                for (int i = 1; i <= dieValue; i++)
                {
                    currentNode = currentNode.Next;
                    if (currentNode == null && i == dieValue)
                    {
                        isDone = true;
                    }
                }

                // A finished coin is marked completed on the mover's own collection and is not
                // placed on any Box.
                if (isDone)
                {
                    await Xamarin.Forms.Device.InvokeOnMainThreadAsync(async () =>
                    {
                        if (player.IsComputer)
                        {
                            var index = Player2.Coins.IndexOf(coinToMove);
                            coinToMove.IsCompleted = true;
                            // Writing it back at its index raises a Replace change, so the view
                            // sees the new IsCompleted value.
                            Player2.Coins[index] = coinToMove;
                        }
                        else
                        {
                            var index = Player1.Coins.IndexOf(coinToMove);
                            coinToMove.IsCompleted = true;
                            Player1.Coins[index] = coinToMove;
                        }
                    });


                    var currentPlayer = player.IsComputer ? Player2 : Player1;
                    // The game ends when every coin of the mover is completed: the message and the
                    // alert are shown, a telemetry event records the winner, and the page
                    // navigates to the root.
                    if (currentPlayer.Coins.All(c => c.IsCompleted))
                    {
                        // The human branch names CurrentPlayer, while the computer branch uses a
                        // fixed text.
                        var message = player.IsComputer ? $"Oops! Computer won the game. Better luck next time" : $"Congratulations! {CurrentPlayer.Name} won the game.";
                        SetUserMessage(message);
                        await PageDialogService.DisplayAlertAsync("Game Over", message, "Ok");
                        var properties = new Dictionary<string, string> { { "GameWinner", player.IsComputer ? "Computer" : "Player"} };
                        Telemetry.TrackEvent("PlayWithComputerViewModel.MoveCoin", properties);
                        NavigateToRootPage();
                    }
                }
                else
                {
                    if (currentNode.Value.HasCoin)
                    {
                        // Any opposing coin on a non-home landing box triggers a capture of every
                        // coin there; home boxes never capture.
                        if (currentNode.Value.Coins.Any(c => c.IsPlayerCoin != coinToMove.IsPlayerCoin) && !currentNode.Value.IsHome)
                        {
                            killed = true;
                            // The count is read once before the loop, because each RemoveCoin
                            // lowers CoinsCount.
                            var coinsCount = currentNode.Value.CoinsCount;
                            for (int i = 0; i < coinsCount; i++)
                            {
                                var coin = currentNode.Value.RemoveCoin();
                                // Each captured coin is relocked in the opponent's collection,
                                // which sends it back to waiting for a 1 or 5 release; `coin` is
                                // declared inside the loop, so each queued callback has its own
                                // coin.
                                Xamarin.Forms.Device.BeginInvokeOnMainThread(() =>
                                {
                                    if (player.IsComputer)
                                    {
                                        var index = Player1.Coins.IndexOf(coin);
                                        coin.IsLocked = true;
                                        Player1.Coins[index] = coin;
                                    }
                                    else
                                    {
                                        var index = Player2.Coins.IndexOf(coin);
                                        coin.IsLocked = true;
                                        Player2.Coins[index] = coin;
                                    }
                                });
                            }
                        }
                    }
                    // The mover's coin is placed after the capture callbacks are queued.
                    // BeginInvokeOnMainThread does not wait, so MoveCoin may return before the
                    // board shows the move.
                    Xamarin.Forms.Device.BeginInvokeOnMainThread(() =>
                    {
                        currentNode.Value.AddCoin(coinToMove);
                    });
                }
                return killed;
            }
            catch (Exception ex)
            {
                Telemetry.TrackException("PlayWithComputerViewModel.MoveCoin", ex);

                return false;
            }

        }

        /// <summary>
        /// Reports whether any coin of the given side can legally use dieValue, walking that side's
        /// path and calling ValidatePlayerCoinMovement in quiet mode. Locked and completed coins
        /// are counted as visited first, so the walk stops once six coins are accounted for.
        /// </summary>
        private async Task<bool> CheckIfMovementPossible(int dieValue, Player currentPlayer)
        {
            var coinsYetToStart = 0;
            var coinsEnded = 0;
            if (currentPlayer.IsComputer)
            {
                coinsYetToStart = Player2.Coins.Where(c => c.IsLocked).Count();
                coinsEnded = Player2.Coins.Where(c => c.IsCompleted).Count();
            }
            else
            {
                coinsYetToStart = Player1.Coins.Where(c => c.IsLocked).Count();
                coinsEnded = Player1.Coins.Where(c => c.IsCompleted).Count();
            }
            int coinsVisited = coinsYetToStart + coinsEnded;
            var CoinsToMove = new List<LinkedListNode<Box>>();
            var currentNode = currentPlayer.IsComputer ? Player2Nodes.First : Player1Nodes.First;
            while (currentNode.Next != null && (coinsVisited < 6))
            {
                // Only boxes that hold only this side's coins are checked; a box shared with the
                // opponent is skipped.
                if (currentNode.Value.HasCoin && currentNode.Value.Coins.All(c => c.IsPlayerCoin != currentPlayer.IsComputer))
                {
                    coinsVisited += currentNode.Value.CoinsCount;
                    var canMove = await ValidatePlayerCoinMovement(dieValue, currentPlayer, currentNode, true);
                    if (canMove)
                    {
                        CoinsToMove.Add(currentNode);
                    }
                }

                currentNode = currentNode.Next;
            }
            return CoinsToMove.Any();
        }

        /// <summary>
        /// Animates a shake in six frames of 300 ms each, about 1.8 seconds in all. A new die value
        /// is drawn on every frame so the face changes while it shakes; the sixth draw is the
        /// result.
        /// </summary>
        public async Task RollDice()
        {
            IsRolling = true;
            for (int i = 1; i <= 6; i++)
            {
                // Every third frame uses 27 degrees per step, the others 53, wrapped to 0–359:
                // frames 1 to 6 give 53, 106, 81, 212, 265 and 162.
                Rotation = (i % 3 == 0 ? 27 * (i) : 53 * (i)) % 360;
                switch (i)
                {
                    case 1:
                        TranslationX = -10;
                        TranslationY = 5;
                        break;
                    case 2:
                        TranslationX = -20;
                        TranslationY = 0;
                        break;
                    case 3:
                        TranslationX = -10;
                        TranslationY = -5;
                        break;
                    case 4:
                        TranslationX = 10;
                        TranslationY = -5;
                        break;
                    case 5:
                        TranslationX = 20;
                        TranslationY = 0;
                        break;
                    case 6:
                        TranslationX = 10;
                        TranslationY = 5;
                        break;

                }
                await Task.Delay(300);
                DieValue = Random.Next(1, 7);
            }
            // The rotation is cleared so the die comes to rest upright; the translation keeps its
            // last frame's value.
            Rotation = 0;
            IsRolling = false;
        }

        /// <summary>
        /// Hands the turn to the other side, told apart by PlayerId, and updates the turn flags and
        /// message. It does not start the computer's roll; callers do that after checking
        /// IsPlayerTurn.
        /// </summary>
        public async Task SwitchPlayer()
        {
            if (CurrentPlayer.PlayerId == Player1.PlayerId)
            {
                CurrentPlayer = Player2;
                IsPlayerTurn = false;
                CanRoll = false;

            }
            else
            {
                CurrentPlayer = Player1;
                IsPlayerTurn = true;
                CanRoll = true;
            }
            // Example: handing over to the computer gives "Computer turn. Wait for your chance".
            UserMessage = $"{(IsPlayerTurn ? "Your" : "Computer")} turn. {(IsPlayerTurn ? "Roll the Dice" : "Wait for your chance")}";
        }
        /// <summary>
        /// Marks the side in play as started; reached from PlayGame after a 1 is rolled by a side
        /// that had not started.
        /// </summary>
        public void GameStarted()
        {
     

            if (IsPlayerTurn)
            {
                Player1.IsGameStarted = true;
                CurrentPlayer = Player1;
            }
            else
            {
                Player2.IsGameStarted = true;
                CurrentPlayer = Player2;
            }
        }

        /// <summary>
        /// Unlike the UserMessage setter, this raises a change even when the text is unchanged, so
        /// repeating a message such as "Roll Dice Again" still notifies the view.
        /// </summary>
        public void SetUserMessage(string message)
        {
            UserMessage = message;
            RaisePropertyChanged("UserMessage");
        }

    }
}
